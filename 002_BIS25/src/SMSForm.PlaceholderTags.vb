' Fills the placeholder tags in the SMS text isiPesan for one recipient, as part of the SMSForm
' partial class. The caller passes the recipient's number, a mixed list AllObj of lookup records
' and, optionally, column values. The method finds the matching contact in _ObjKontak by that
' number and resolves related names from AllObj and AccountWithNoParent. It then overwrites
' isiPesan through chained String.Replace calls, using the tag set chosen by _Tipe. When
' _ObjKontak is Nothing or empty, the only work left is the daily sales summary. Because isiPesan
' is overwritten, a second call on the same text finds no tags left to fill.
Imports ZENTAVIO.AlriVio
Partial Public Class SMSForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Replaces the placeholder tags in isiPesan with the details of the contact whose number the
    ''' list put in the To box (noHP), choosing the lookup by _Tipe. Each tag is the Tag text of a
    ''' menu item, so every item used here must have a non-empty Tag, or ToString or Replace throws.
    ''' A lookup that finds nothing gives Nothing, and String.Replace with a Nothing value removes
    ''' the tag.
    ''' </summary>
    Private Sub setIsiPesan(noHP As String, AllObj As List(Of Object), Optional AllColRefValues As List(Of ZENTAVIO.ColumnReferencesValue) = Nothing)
        ' A non-empty _ObjKontak selects the per-contact branches below. Otherwise only the daily
        ' sales summary can run. If _ObjKontak has items but _Tipe matches none of the listed
        ' types, isiPesan is left as it was.
        If Not _ObjKontak Is Nothing AndAlso _ObjKontak.Count > 0 Then
            ' Each contact branch does its own lookup by number and its own Replace chain. Tags
            ' that belong to another type are left in the text untouched.
            If _Tipe = EnumTipe.ProspectiveCustomer Then
                ' Prospects are matched by the number the list put in the To box: the first of HP,
                ' HP2 and HP3 that is not blank. prosList is read below with no Nothing check.
                Dim prosList = _ObjKontak.OfType(Of ZENTAVIO.ProspectiveCustomer).Where(Function(p) If({p.HP, p.HP2, p.HP3}.FirstOrDefault(Function(n) n IsNot Nothing AndAlso n.Trim <> ""), "").Trim = noHP).Select(Function(p) p).FirstOrDefault()
                ' The region and salesman names are matched on the prospect's RegionNo and
                ' SalesmanNo and take the first hit. With no hit they stay Nothing, and their tags
                ' are removed from the message.
                Dim Wilayah = AllObj.OfType(Of ZENTAVIO.Region).Where(Function(p) p.RegionNo = prosList.RegionNo).Select(Function(p) p.RegionName).FirstOrDefault()
                Dim Salesman = AllObj.OfType(Of ZENTAVIO.Salesman).Where(Function(p) p.SalesmanNo = prosList.SalesmanNo).Select(Function(p) p.SalesmanName).FirstOrDefault()
                With prosList
                    ' Each Replace works on the output of the one before it. A value filled in
                    ' early that itself contains a later tag's text would be replaced again. The
                    ' birth date is formatted with MySettings.DateFormat here, and an empty
                    ' BirthDate gives an empty string rather than a removed tag.
                    isiPesan = isiPesan.Replace(NamaPelangganToolStripMenuItem.Tag.ToString(), .ProspectiveCustomerName).Replace(NamaPerusahaanToolStripMenuItem.Tag.ToString(), .CompanyName). _
                        Replace(AlamatToolStripMenuItem.Tag.ToString(), .Address). _
                        Replace(TglLahirToolStripMenuItem.Tag.ToString(), If(.BirthDate Is Nothing, "", .BirthDate.Value.ToString(MySettings.DateFormat))). _
                        Replace(TeleponToolStripMenuItem.Tag.ToString(), .Phone). _
                        Replace(HPToolStripMenuItem.Tag.ToString(), .HP).Replace(FaxToolStripMenuItem.Tag.ToString(), .Fax).Replace(EmailToolStripMenuItem.Tag.ToString(), .Email). _
                        Replace(WilayahToolStripMenuItem.Tag.ToString(), Wilayah).Replace(SalesmanToolStripMenuItem.Tag.ToString(), Salesman). _
                        Replace(KeteranganToolStripMenuItem.Tag.ToString(), .Description)

                End With
            ElseIf _Tipe = EnumTipe.Customer Then
                ' Customers are matched by the same number as prospects. Suppliers, collectors,
                ' technicians and salespeople by their HP, the number the list put for them.
                Dim CustList = _ObjKontak.OfType(Of ZENTAVIO.Customer).Where(Function(p) If({p.HP, p.HP2, p.HP3}.FirstOrDefault(Function(n) n IsNot Nothing AndAlso n.Trim <> ""), "").Trim = noHP).Select(Function(p) p).FirstOrDefault()
                ' sReffNo holds a customer name, not a number: it is the CustomerName of the
                ' customer in AllObj whose CustomerNo equals this customer's ParentCustomerNo.
                Dim sReffNo = AllObj.OfType(Of ZENTAVIO.Customer).Where(Function(p) p.CustomerNo = CustList.ParentCustomerNo).Select(Function(p) p.CustomerName).FirstOrDefault()
                ' The square brackets let ctype be used as a variable name, since CType is a
                ' Visual Basic keyword. It holds the customer type's name.
                Dim [ctype] = AllObj.OfType(Of ZENTAVIO.CustomerType).Where(Function(p) p.CustomerTypeNo = CustList.CustomerTypeNo).Select(Function(p) p.CustomerTypeName).FirstOrDefault()
                Dim Salesman = AllObj.OfType(Of ZENTAVIO.Salesman).Where(Function(p) p.SalesmanNo = CustList.SalesmanNo).Select(Function(p) p.SalesmanName).FirstOrDefault()
                Dim Wilayah = AllObj.OfType(Of ZENTAVIO.Region).Where(Function(p) p.RegionNo = CustList.RegionNo).Select(Function(p) p.RegionName).FirstOrDefault()
                Dim Terms = AllObj.OfType(Of ZENTAVIO.Term).Where(Function(p) p.TermNo = CustList.TermNo).Select(Function(p) p.TermName).FirstOrDefault()
                ' Term and currency names are looked up in AllObj by the numbers stored on the
                ' customer, first match wins.
                Dim Curr = AllObj.OfType(Of ZENTAVIO.Currency).Where(Function(p) p.CurrencyNo = CustList.CurrencyNo).Select(Function(p) p.CurrencyName).FirstOrDefault()
                ' The account names come from AccountWithNoParent. An account number found only there
                ' or only in AllObj gives no name, and the tag is removed.
                Dim APDPaccount = AccountWithNoParent.Where(Function(p) p.AccountNo = CustList.DPAccountNo).Select(Function(p) p.AccountName).FirstOrDefault()
                ' Each account name is looked up by one account number field on the customer, so
                ' the eight lookups are independent of one another.
                Dim ARAccount = AccountWithNoParent.Where(Function(p) p.AccountNo = CustList.ARAccountNo).Select(Function(p) p.AccountName).FirstOrDefault()
                Dim discjualAcc = AccountWithNoParent.Where(Function(p) p.AccountNo = CustList.SalesDiscountAccountNo).Select(Function(p) p.AccountName).FirstOrDefault()
                Dim discbyrAcc = AccountWithNoParent.Where(Function(p) p.AccountNo = CustList.PaymentDiscountAccountNo).Select(Function(p) p.AccountName).FirstOrDefault()
                Dim ReturJAcc = AccountWithNoParent.Where(Function(p) p.AccountNo = CustList.SalesReturnAccountNo).Select(Function(p) p.AccountName).FirstOrDefault()
                Dim skurAcc = AccountWithNoParent.Where(Function(p) p.AccountNo = CustList.ForeignExchangeAccountNo).Select(Function(p) p.AccountName).FirstOrDefault()
                Dim pendAcc = AccountWithNoParent.Where(Function(p) p.AccountNo = CustList.FineAccountNo).Select(Function(p) p.AccountName).FirstOrDefault()
                Dim diskpendAcc = AccountWithNoParent.Where(Function(p) p.AccountNo = CustList.FineDiscountAccountNo).Select(Function(p) p.AccountName).FirstOrDefault()
                ' The tax name comes from AllObj, unlike the account names just above.
                Dim pajak = AllObj.OfType(Of ZENTAVIO.Tax).Where(Function(p) p.TaxNo = CustList.TaxNo).Select(Function(p) p.TaxName).FirstOrDefault()
                With CustList
                    ' The birth date here uses the default ToString with no format, unlike
                    ' prospects, collectors, technicians and salespeople. Balance, TotalPoint,
                    ' LimitBalance, OverdueDays and SalesPriceLevel are also turned to text with
                    ' ToString and no format. Neither uses MySettings.CurrencyFormat.
                    isiPesan = isiPesan.Replace(NoPelangganToolStripMenuItem.Tag.ToString(), .CustomerNo).Replace(NamaPelangganCToolStripMenuItem.Tag.ToString(), .CustomerName). _
                        Replace(ReferralCToolStripMenuItem.Tag.ToString(), sReffNo). _
                        Replace(TipePelangganCToolStripMenuItem.Tag.ToString(), [ctype]). _
                        Replace(NamaPerusahaanCToolStripMenuItem.Tag.ToString(), .CompanyName).Replace(AlamatCToolStripMenuItem.Tag.ToString(), .Address). _
                        Replace(TglLahirCToolStripMenuItem.Tag.ToString(), If(.BirthDate Is Nothing, "", .BirthDate.Value.ToString())). _
                        Replace(TeleponCToolStripMenuItem.Tag.ToString(), .Phone). _
                        Replace(HPCToolStripMenuItem.Tag.ToString(), .HP).Replace(FaxCToolStripMenuItem.Tag.ToString(), .Fax). _
                        Replace(EmailCToolStripMenuItem.Tag.ToString(), .Email).Replace(NPWPCToolStripMenuItem.Tag.ToString(), .NPWP).Replace(NPPKPCToolStripMenuItem.Tag.ToString(), .NPPKP). _
                        Replace(SaldoHutangCToolStripMenuItem.Tag.ToString(), .Balance.ToString()).Replace(NoMemberCToolStripMenuItem.Tag.ToString(), .MemberNo). _
                        Replace(TotalPoinCToolStripMenuItem.Tag.ToString(), .TotalPoint.ToString()). _
                        Replace(SalesmanCToolStripMenuItem.Tag.ToString(), Salesman).Replace(WilayahCToolStripMenuItem.Tag.ToString(), Wilayah).Replace(KeteranganCToolStripMenuItem.Tag.ToString(), .Description). _
                        Replace(TermsCToolStripMenuItem.Tag.ToString(), Terms).Replace(MataUangCToolStripMenuItem.Tag.ToString(), Curr).Replace(LimitHutangCToolStripMenuItem.Tag.ToString(), .LimitBalance.ToString()). _
                        Replace(LewatHariJatuhTempoCToolStripMenuItem.Tag.ToString(), .OverdueDays.ToString()). _
                        Replace(AkunDpCToolStripMenuItem.Tag.ToString(), APDPaccount).Replace(ARAccounCToolStripMenuItem.Tag.ToString(), ARAccount). _
                        Replace(AkunDiscPenjualanCToolStripMenuItem.Tag.ToString(), discjualAcc).Replace(AkunDiscPembayaranCToolStripMenuItem.Tag.ToString(), discbyrAcc). _
                        Replace(AkunReturJualCToolStripMenuItem.Tag.ToString(), ReturJAcc).Replace(AkunSelisihKursCToolStripMenuItem.Tag.ToString(), skurAcc). _
                        Replace(AkunDendaCToolStripMenuItem.Tag.ToString(), pendAcc).Replace(AkunDiscDendaCToolStripMenuItem.Tag.ToString(), diskpendAcc). _
                        Replace(LevelHargaCToolStripMenuItem.Tag.ToString(), .SalesPriceLevel.ToString()).Replace(PajakCToolStripMenuItem.Tag.ToString(), pajak). _
                        Replace(DiskonCToolStripMenuItem.Tag.ToString(), .DefaultDiscount)
                End With
                ' Extra column tags are handled only for customers and suppliers. Their items come
                ' from validasiParameterLain, and each item's Tag is the text to replace.
                If Not validasiParameterLain Is Nothing AndAlso validasiParameterLain.Count > 0 Then
                    For Each itm In validasiParameterLain
                        ' The Nothing test sits inside the loop, so it runs once per item. With
                        ' the optional parameter left out, the loop walks the whole list without
                        ' changing isiPesan.
                        If AllColRefValues Is Nothing Then
                            Continue For
                        End If
                        ' Items carry the column's OrderNo in Name. If no OrderNo matches, vCol is Nothing and
                        ' that tag is removed.
                        Dim vCol = AllColRefValues.Where(Function(p) p.OrderNo.ToString = itm.Name).Select(Function(p) p.Value).FirstOrDefault
                        ' The match compares OrderNo as text. An OrderNo of 3 matches an item
                        ' named "3", but not one named "03". If two values share an OrderNo, the
                        ' first in AllColRefValues is used.
                        isiPesan = isiPesan.Replace(itm.Tag.ToString, vCol)
                    Next
                End If
            ElseIf _Tipe = EnumTipe.Supplier Then
                ' SupList is read below with no Nothing check.
                Dim SupList = _ObjKontak.OfType(Of ZENTAVIO.Supplier).Where(Function(p) If(p.HP, "").Trim = noHP).Select(Function(p) p).FirstOrDefault()
                ' Supplier type, term, currency and tax names come from AllObj, each keyed by the
                ' matching number on the supplier.
                Dim SuptypeName = AllObj.OfType(Of ZENTAVIO.SupplierType).Where(Function(p) p.SupplierTypeNo = SupList.SupplierTypeNo).Select(Function(p) p.SupplierTypeName).FirstOrDefault()
                Dim TermName = AllObj.OfType(Of ZENTAVIO.Term).Where(Function(p) p.TermNo = SupList.TermNo).Select(Function(p) p.TermName).FirstOrDefault()
                Dim MataUangName = AllObj.OfType(Of ZENTAVIO.Currency).Where(Function(p) p.CurrencyNo = SupList.CurrencyNo).Select(Function(p) p.CurrencyName).FirstOrDefault()
                Dim PajakName = AllObj.OfType(Of ZENTAVIO.Tax).Where(Function(p) p.TaxNo = SupList.TaxNo).Select(Function(p) p.TaxName).FirstOrDefault()

                ' APAccount holds the name for PurchaseAccountNo, and ArAccount holds the name for
                ' PurchaseReturnAccountNo. Below, they fill the AkunAp and AkunReturBeli tags
                ' respectively.
                Dim ADPAccount = AccountWithNoParent.Where(Function(p) p.AccountNo = SupList.DPAccountNo).Select(Function(p) p.AccountName).FirstOrDefault()
                Dim APAccount = AccountWithNoParent.Where(Function(p) p.AccountNo = SupList.PurchaseAccountNo).Select(Function(p) p.AccountName).FirstOrDefault()
                Dim DiscAccount = AccountWithNoParent.Where(Function(p) p.AccountNo = SupList.PurchaseDiscountAccountNo).Select(Function(p) p.AccountName).FirstOrDefault()
                Dim ArAccount = AccountWithNoParent.Where(Function(p) p.AccountNo = SupList.PurchaseReturnAccountNo).Select(Function(p) p.AccountName).FirstOrDefault()
                Dim SelisihkursAccount = AccountWithNoParent.Where(Function(p) p.AccountNo = SupList.ForeignExchangeAccountNo).Select(Function(p) p.AccountName).FirstOrDefault()
                With SupList
                    ' As with customers, the birth date uses the default ToString, and the
                    ' balance, limit and overdue-day figures are converted with ToString and no
                    ' format.
                    isiPesan = isiPesan.Replace(NoSupplierSToolStripMenuItem.Tag.ToString(), .SupplierNo).Replace(NamaSupplierSToolStripMenuItem.Tag.ToString(), .SupplierName). _
                    Replace(TipeSupplierSToolStripMenuItem.Tag.ToString(), SuptypeName). _
                    Replace(NamaPerusahaanSToolStripMenuItem.Tag.ToString(), .CompanyName).Replace(AlamatSToolStripMenuItem.Tag.ToString(), .Address). _
                    Replace(TglLahirSToolStripMenuItem.Tag.ToString(), If(.BirthDate Is Nothing, "", .BirthDate.Value.ToString())). _
                    Replace(TeleponSToolStripMenuItem.Tag.ToString(), .Phone).Replace(HPSToolStripMenuItem.Tag.ToString(), .HP).Replace(FaxSToolStripMenuItem.Tag.ToString(), .Fax). _
                    Replace(TKPSToolStripMenuItem.Tag.ToString(), .TKP). _
                    Replace(SaldoHutangSToolStripMenuItem.Tag.ToString(), .Balance.ToString()). _
                    Replace(KeteranganSToolStripMenuItem.Tag.ToString(), .Description). _
                    Replace(TermSToolStripMenuItem.Tag.ToString(), TermName). _
                    Replace(MataUangSToolStripMenuItem.Tag.ToString(), MataUangName). _
                    Replace(LimitHutangSToolStripMenuItem.Tag.ToString(), .LimitBalance.ToString()). _
                    Replace(LewatHariJatuhTempoSToolStripMenuItem.Tag.ToString(), .OverdueDays.ToString()). _
                    Replace(PajakSToolStripMenuItem.Tag.ToString(), PajakName). _
                    Replace(AkunDpSToolStripMenuItem.Tag.ToString(), ADPAccount). _
                    Replace(AkunApSToolStripMenuItem.Tag.ToString(), APAccount). _
                    Replace(AkunDiscPembayaranSToolStripMenuItem.Tag.ToString(), DiscAccount). _
                    Replace(AkunReturBeliSToolStripMenuItem.Tag.ToString(), ArAccount). _
                    Replace(AkunSelisihKursSToolStripMenuItem.Tag.ToString(), SelisihkursAccount)
                End With
                ' The rules are the same as for customers: the Name is the OrderNo, an unmatched
                ' OrderNo removes its tag, and a Nothing AllColRefValues leaves the tags unchanged.
                If Not validasiParameterLain Is Nothing AndAlso validasiParameterLain.Count > 0 Then
                    For Each itm In validasiParameterLain
                        If AllColRefValues Is Nothing Then
                            Continue For
                        End If
                        ' The first value whose OrderNo text equals the item's Name is used.
                        Dim vCol = AllColRefValues.Where(Function(p) p.OrderNo.ToString = itm.Name).Select(Function(p) p.Value).FirstOrDefault
                        isiPesan = isiPesan.Replace(itm.Tag.ToString, vCol)
                    Next

                End If

            ElseIf _Tipe = EnumTipe.Collector Then
                ' Collectors are matched only on HP, trimmed, with a Nothing HP read as empty.
                ' noHP itself is not trimmed, so an HP of " 0812 " matches "0812" but not " 0812".
                Dim CollList = _ObjKontak.OfType(Of ZENTAVIO.Collector).Where(Function(p) If(p.HP, "").Trim = noHP).Select(Function(p) p).FirstOrDefault()
                ' Unlike the prospect, customer and supplier branches, a missing contact is
                ' checked for here. The else branch then blanks every collector tag.
                If Not CollList Is Nothing Then
                    With CollList
                        isiPesan = isiPesan.Replace(CollectorAddressToolStripMenuItem.Tag.ToString(), .Address). _
                            Replace(CollectorBirthDateToolStripMenuItem.Tag.ToString(), If(.BirthDate Is Nothing, "", .BirthDate.Value.ToString(MySettings.DateFormat))). _
                            Replace(CollectorFaxToolStripMenuItem.Tag.ToString(), .Fax).Replace(CollectorIDToolStripMenuItem.Tag.ToString(), .CollectorID). _
                            Replace(CollectorNameToolStripMenuItem.Tag.ToString(), .CollectorName). _
                            Replace(CollectorPhoneToolStripMenuItem.Tag.ToString(), .Phone)
                    End With
                Else
                    ' With no matching collector, each collector tag is replaced by an empty
                    ' string, so no tag text is left in the message.
                    isiPesan = isiPesan.Replace(CollectorAddressToolStripMenuItem.Tag.ToString(), "").Replace(CollectorBirthDateToolStripMenuItem.Tag.ToString(), ""). _
                        Replace(CollectorFaxToolStripMenuItem.Tag.ToString(), "").Replace(CollectorIDToolStripMenuItem.Tag.ToString(), "").Replace(CollectorNameToolStripMenuItem.Tag.ToString(), ""). _
                        Replace(CollectorPhoneToolStripMenuItem.Tag.ToString(), "")

                End If

            ElseIf _Tipe = EnumTipe.Technician Then
                ' Technicians are matched the same way as collectors, on the trimmed HP alone.
                Dim TechList = _ObjKontak.OfType(Of ZENTAVIO.Technician).Where(Function(p) If(p.HP, "").Trim = noHP).Select(Function(p) p).FirstOrDefault()
                If Not TechList Is Nothing Then
                    ' The whole TechnicianType record is kept rather than its name, so the name is
                    ' read below behind its own Nothing test. A missing type gives an empty
                    ' string.
                    Dim TechTypeName = AllObj.OfType(Of ZENTAVIO.TechnicianType).Where(Function(p) p.TechnicianTypeNo = TechList.TechnicianTypeNo).Select(Function(p) p).FirstOrDefault()
                    With TechList
                        isiPesan = isiPesan.Replace(TechnicianAddressToolStripMenuItem.Tag.ToString(), .Address). _
                            Replace(TechnicianBirthDateToolStripMenuItem.Tag.ToString(), If(.BirthDate Is Nothing, "", .BirthDate.Value.ToString(MySettings.DateFormat))). _
                            Replace(TechnicianIDToolStripMenuItem.Tag.ToString(), .TechnicianID). _
                            Replace(TechnicianNameToolStripMenuItem.Tag.ToString(), .TechnicianName). _
                            Replace(TechnicianTypeToolStripMenuItem.Tag.ToString(), If(Not TechTypeName Is Nothing, TechTypeName.TechnicianTypeName, ""))

                    End With
                Else
                    ' With no matching technician, all five technician tags are blanked.
                    isiPesan = isiPesan.Replace(TechnicianAddressToolStripMenuItem.Tag.ToString(), "").Replace(TechnicianBirthDateToolStripMenuItem.Tag.ToString(), "").Replace(TechnicianIDToolStripMenuItem.Tag.ToString(), "").Replace(TechnicianNameToolStripMenuItem.Tag.ToString(), "").Replace(TechnicianTypeToolStripMenuItem.Tag.ToString(), "")

                End If

            ElseIf _Tipe = EnumTipe.Salesman Then
                ' Salespeople are matched the same way, on the trimmed HP alone.
                Dim SalesList = _ObjKontak.OfType(Of ZENTAVIO.Salesman).Where(Function(p) If(p.HP, "").Trim = noHP).Select(Function(p) p).FirstOrDefault()
                If Not SalesList Is Nothing Then
                    Dim SalesParentSalesman As ZENTAVIO.Salesman = Nothing
                    Dim SalesTeamTXT As ZENTAVIO.SalesTeam = Nothing

                    ' The team is looked up only when SalesTeamNo is set. Otherwise SalesTeamTXT
                    ' stays Nothing and the team tag becomes an empty string.
                    If SalesList.SalesTeamNo IsNot Nothing Then
                        SalesTeamTXT = AllObj.OfType(Of ZENTAVIO.SalesTeam).Where(Function(p) p.SalesTeamNo = SalesList.SalesTeamNo).Select(Function(p) p).FirstOrDefault()
                    End If
                    ' The parent is another Salesman in AllObj whose SalesmanNo equals this one's
                    ' SalesmanParentNo. When no parent is set or none is found, the tag becomes an
                    ' empty string.
                    If SalesList.SalesmanParentNo IsNot Nothing Then
                        SalesParentSalesman = AllObj.OfType(Of ZENTAVIO.Salesman).Where(Function(p) p.SalesmanNo = SalesList.SalesmanParentNo).Select(Function(p) p).FirstOrDefault()
                    End If
                    With SalesList
                        ' Parent and team names are read only after their Nothing tests, so a
                        ' missing record yields "" rather than an exception.
                        isiPesan = isiPesan.Replace(SalesmanAddressToolStripMenuItem.Tag.ToString(), .Address). _
                            Replace(SalesmanBirthDateToolStripMenuItem.Tag.ToString(), If(.BirthDate Is Nothing, "", .BirthDate.Value.ToString(MySettings.DateFormat))). _
                            Replace(SalesmanIDToolStripMenuItem.Tag.ToString(), .SalesmanID). _
                            Replace(SalesmanNameToolStripMenuItem.Tag.ToString(), .SalesmanName). _
                            Replace(SalesmanParentSalesmanToolStripMenuItem.Tag.ToString(), If(Not SalesParentSalesman Is Nothing, SalesParentSalesman.SalesmanName, "")). _
                            Replace(SalesmanTeamToolStripMenuItem.Tag.ToString(), If(Not SalesTeamTXT Is Nothing, SalesTeamTXT.SalesTeamName, ""))
                    End With

                Else
                    ' With no matching salesperson, all six salesperson tags are blanked.
                    isiPesan = isiPesan.Replace(SalesmanAddressToolStripMenuItem.Tag.ToString(), "").Replace(SalesmanBirthDateToolStripMenuItem.Tag.ToString(), ""). _
                        Replace(SalesmanIDToolStripMenuItem.Tag.ToString(), "").Replace(SalesmanNameToolStripMenuItem.Tag.ToString(), ""). _
                        Replace(SalesmanParentSalesmanToolStripMenuItem.Tag.ToString(), "").Replace(SalesmanTeamToolStripMenuItem.Tag.ToString(), "")

                End If

            End If

        Else
            ' This branch runs when _ObjKontak is Nothing or empty, and it does nothing for any
            ' _Tipe other than SMSPenjualanharian. noHP is not used here.
            If _Tipe = EnumTipe.SMSPenjualanharian Then
                ' All Sales records in AllObj are taken as given.
                Dim sllst = AllObj.OfType(Of ZENTAVIO.Sales).ToList()
                ' The period is FromDate and ToDate, each formatted with MySettings.DateFormat and
                ' joined by " S/d ".
                isiPesan = isiPesan.Replace(PeriodeToolStripMenuItem.Tag.ToString(), FromDate.ToString(MySettings.DateFormat) & " S/d " & ToDate.ToString(MySettings.DateFormat))
                ' grandT stays 0 when AllObj holds no Sales.
                Dim grandT As Decimal = 0
                If Not sllst Is Nothing AndAlso sllst.Count > 0 Then
                    ' GrandTotal is summed over every Sales record in sllst. No filter on FromDate
                    ' or ToDate is applied here.
                    grandT = sllst.Sum(Function(p) p.GrandTotal)
                End If
                ' The total is formatted with MySettings.CurrencyFormat. This is the only amount
                ' in the method that uses that format.
                isiPesan = isiPesan.Replace(PenjualanHarianGrandTotalToolStripMenuItem.Tag.ToString(), grandT.ToString(MySettings.CurrencyFormat))
            End If


        End If

    End Sub
End Class
