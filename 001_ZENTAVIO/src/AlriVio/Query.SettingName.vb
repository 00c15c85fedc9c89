' Maps each setting enum value to the text name used for that setting, and rebuilds every account
' balance from the account history inside one transaction. GetSettingName is a pure lookup that
' uses no shared state. UpdateAllAccount relies on connection, transaction, isolation-level and
' timeout fields held by the class, such as _SQLCon and _Transac. The rebuild runs in a fixed
' order: open the transaction, zero balances, recompute leaf accounts from history and pass each
' result up to its parents, then complete the scope and commit. Any exception rolls the rebuild
' back and is reported as a critical error, not rethrown.
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Data.Linq
Imports System.Linq.Expressions
Imports System.Transactions
Imports System.Collections.Concurrent
Imports Newtonsoft.Json
Namespace AlriVio
    Partial Public Class Query
        Inherits SQLFramework
        ''' <summary>
        ''' Returns the stored name for a setting, spelled and spaced exactly as written here. These
        ''' names often differ from the enum member names: CogsMethod gives "COGSMethod" and
        ''' DeliveryAccount gives "Akun Ongkos Kirim". So SettingNo.ToString cannot replace this
        ''' call, and a new setting needs its own Case with the exact stored string.
        ''' </summary>
        Public Function GetSettingName(ByVal SettingNo As Query.EnumSettings) As String
            Select Case SettingNo
                Case EnumSettings.CogsMethod
                    Return "COGSMethod"
                Case EnumSettings.IsPerpetual
                    Return "IsPerpetual"
                Case EnumSettings.Recalc
                    Return "Recalculate"
                Case EnumSettings.DefaultPOSCustomer
                    Return "Default POS Customer"
                Case EnumSettings.DefaultPOSWarehouse
                    Return "Default POS Warehouse"
                Case EnumSettings.PointFormula
                    Return "Point Formula"
                Case EnumSettings.IncomeTax
                    Return "IncomeTax"
                Case EnumSettings.AkunPersediaan
                    Return "Akun Persediaan"
                Case EnumSettings.AkunPenjualan
                    Return "Akun Penjualan"
                Case EnumSettings.AkunReturPenjualan
                    Return "Akun Retur Penjualan"
                Case EnumSettings.AkunDiskonPenjualan
                    Return "Akun Diskon Penjualan"
                Case EnumSettings.AkunBarangTerkirim
                    Return "Akun Barang Terkirim"
                Case EnumSettings.AkunHPP
                    Return "Akun HPP"
                Case EnumSettings.AkunReturPembelian
                    Return "Akun Retur Pembelian"
                Case EnumSettings.AkunBeban
                    Return "Akun Beban"
                Case EnumSettings.AkunBelumTertagih
                    Return "Akun Belum Tertagih"
                Case EnumSettings.AkunDPJual
                    Return "Akun DP Jual"
                Case EnumSettings.AkunAR
                    Return "Akun AR"
                Case EnumSettings.AkunDiscPembayara
                    Return "Akun Disc Pembayaran"
                Case EnumSettings.AkunReturJual
                    Return "Akun Retur Jual"
                Case EnumSettings.AkunSelisihKurs
                    Return "Akun Selisih Kurs"
                Case EnumSettings.AkunDPBeli
                    Return "Akun DP Beli"
                Case EnumSettings.AkunReturBeli
                    Return "Akun Retur Beli"
                Case EnumSettings.AkunDiscPembelian
                    Return "Akun Disc Pembelian"
                Case EnumSettings.AkunDenda
                    Return "Akun Denda"
                Case EnumSettings.AkunDiscDenda
                    Return "Akun Disc Denda"
                Case EnumSettings.AkunAP
                    Return "Akun AP"
                Case EnumSettings.Tax
                    Return "Tax"
                Case EnumSettings.ServiceTax
                    Return "Service Tax"
                Case EnumSettings.DeliveryCost
                    Return "Delivery Cost"
                Case EnumSettings.DeliveryAccount
                    Return "Akun Ongkos Kirim"
                Case EnumSettings.POSType
                    Return "POS Type"
                Case EnumSettings.ProductioNAccount
                    Return "Akun Biaya Produksi"
                Case EnumSettings.POSHeader
                    Return "POS Header"
                Case EnumSettings.POSFooter
                    Return "POS Footer"
                Case EnumSettings.DeliveryCostTax
                    Return "Delivery Cost Tax"
                Case EnumSettings.ChatServerIPAddress
                    Return "Chat Server IP"
                Case EnumSettings.PriorityPurchase
                    Return "Prioritas Pembelian"
                Case EnumSettings.AllowQtyMinus
                    Return "Qty boleh minus"
                Case EnumSettings.SalesNoFormat
                    Return "Format No Penjualan"
                Case EnumSettings.SalesReturnNoFormat
                    Return "Format No Retur Jual"
                Case EnumSettings.SalesQuotationNoFormat
                    Return "Format No Sales Quotation"
                Case EnumSettings.SalesOrderNoFormat
                    Return "Format No Sales Order"
                Case EnumSettings.DeliveryOrderNoFormat
                    Return "Format No Delivery Order"
                Case EnumSettings.ShippingNoFormat
                    Return "Format No Shipping"
                Case EnumSettings.CustomerPaymentNoFormat
                    Return "Format No Pelunasan"
                Case EnumSettings.CustomerDownPaymentNoFormat
                    Return "Format No DP Penjualan"
                Case EnumSettings.BirthDaySMS
                    Return "Birthday SMS Template"
                Case EnumSettings.SalesDueDateSMS
                    Return "Sales Due Date SMS"
                Case EnumSettings.MemberExpiredSMS
                    Return "Member Expired SMS"
                Case EnumSettings.DefaultSalesmanCommissionORFormula
                    Return "Default Selasman Commision ORFormula"
                Case EnumSettings.SetAsDefaultCollectorRole
                    Return "Set As Default Collector Role"
                Case EnumSettings.SetAsDefaultCustomerRole
                    Return "Set As Default Customer Role"
                Case EnumSettings.SetAsDefaultSalesmanRole
                    Return "Set As Default Salesman Role"
                Case EnumSettings.TicketNoFormat
                    Return "Ticket No Format"
                Case EnumSettings.ServiceWorkOrderFormat
                    Return "Service Work Order No Format"
                Case EnumSettings.TicketEmail
                    Return "Ticket Email Template"
                Case EnumSettings.ServiceWorkOrderEmail
                    Return "Service Work Order Email Template"
                Case EnumSettings.ServiceWorkOrderEmailFromTicket
                    Return "Service Work Order Email From Ticket Template"
                Case EnumSettings.TicketTitle
                    Return "Ticket Title"
                Case EnumSettings.SWOTitle
                    Return "Service Work Order Title"
                Case EnumSettings.SWOFromTicketTitle
                    ' The returned name starts with a space, and so does the ConfirmationDefault
                    ' name below. A comparison against this result only matches if that space is
                    ' kept, because trimming gives a different key.
                    Return " Service Work Order From Ticket Title"
                Case EnumSettings.ConfirmationDefault
                    Return " Confirmation Default"
                Case EnumSettings.POSShowQtyOnScan
                    Return "POS Show Qty On Scan"
                Case EnumSettings.DeliveryCostType
                    Return "Delivery Cost Type"
                Case EnumSettings.FieldReportEmail
                    Return "Field Report Email"
                Case EnumSettings.FieldReportTitle
                    Return "Field Report Title"
                Case EnumSettings.DeliveryCostByKM
                    Return "Delivery Cost By KM"
                Case EnumSettings.DeliveryCostFormula
                    Return "Delivery Cost Formula"
                Case EnumSettings.ServerMemberConnectionString
                    Return "ServerMemberConnectionString"
                Case EnumSettings.JenisServerMember
                    Return "Jenis Server Member"
                Case EnumSettings.SkipCheckOnline
                    Return "Skip Check Online"
                Case EnumSettings.ModPoint
                    Return "Mod Poin"
                Case EnumSettings.ServerMemberOnline
                    Return "Server Member Online"
                Case EnumSettings.POSQueueType
                    Return "POS Queue Type"
                Case EnumSettings.PrintCC
                    Return "Print CC"
                Case EnumSettings.TipeDiskonPOS
                    Return "Tipe Diskon POS"
                Case EnumSettings.DiskonMemberValidFor
                    Return "Diskon Member Valid For"
                Case EnumSettings.ServiceChargeIsIncludeTax
                    Return "Service Charge Is Include Tax"
                Case EnumSettings.ServiceChargeCalcType
                    Return "Service Charge Calculate Type"
                Case EnumSettings.TaxChargeCalcType
                    ' TaxChargeCalcType is stored under the PB1 name, not a name built from the
                    ' member.
                    Return "PB1 Calculate Type"
                Case EnumSettings.ImageUrl
                    Return "Image URL"
                Case EnumSettings.ChatServerPort
                    Return "Chat Server Port"
                Case EnumSettings.LoadPictureOnline
                    Return "Load Picture Online"
                Case EnumSettings.SavePictureURL
                    Return "Save Picture Online"
                Case EnumSettings.PictureCompressionPercent
                    Return "Picture CompressionPercent"
                Case EnumSettings.QtyMinusAccountNo
                    Return "Akun Stok Terhutang"
                Case EnumSettings.SMSAPI
                    Return "SMS API"
                Case EnumSettings.SMSUserName
                    Return "SMS UserName"
                Case EnumSettings.SMSPassword
                    Return "SMS Password"
                Case EnumSettings.QRCodeFormat
                    Return "QRCode Format"
                Case EnumSettings.DashBoard
                    Return "DashBoard"
                Case EnumSettings.TemplateSMSPenjualanHarian
                    Return "Template SMS Penjualan Harian"
                Case EnumSettings.TicketReponseTemplate
                    Return "Ticket Reponse Template"
                Case EnumSettings.TicketReponseSubject
                    Return "Ticket Reponse Subject"
                Case EnumSettings.TicketSMSTemplate
                    Return "Ticket SMS Template"
                Case EnumSettings.ForgetPasswordSubject
                    Return "Forget Password Email"
                Case EnumSettings.ForgetPasswordEmail
                    Return "Forget Password Subject"
                Case EnumSettings.ForgetPasswordSMS
                    Return "Forget Password SMS"
                ' Any value without a Case lands here, including a number cast to the enum that
                ' matches no member. The result is an empty String, not Nothing, so callers get no
                ' exception and must test for it themselves.
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' Rebuilds Balance for every account from AccountHistory. Returns True on success, or
        ''' False after rolling back on any exception. Every framework call below runs between
        ''' BeginTransaction and Commit.
        ''' </summary>
        Public Function UpdateAllAccount() As Boolean
            ' Opens the class-level transaction with the configured isolation level before
            ' anything is read, so that Commit and RollBack below have a transaction to end on
            ' either path.
            BeginTransaction(_TransactionIsoLevel)
            Try
                Using _dbx As New ZentavioDataContext(_SQLCon)
                    ' The scope is completed only after the loop finishes. If any step throws, the
                    ' scope is disposed without Complete, and TransactionScope then does not keep
                    ' its work, in line with the RollBack in the Catch block.
                    Using _ScopeX As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                        ' The context shares _SQLCon, which already has an open transaction.
                        ' Commands on that connection must carry that transaction, so it is
                        ' attached here along with the configured timeout.
                        _dbx.Transaction = _Transac
                        _dbx.CommandTimeout = _TimeOut

                        ' Zeroes Balance on every account whose balance is nonzero, with the
                        ' filter passed as SQL text that yields Balance<>0. This comes before the
                        ' loop so that the values recomputed afterwards are the ones left in
                        ' place.
                        AddUpdateQuery(DbTable.Account, DbColumns.Balance, 0, DbColumns.Balance + "<>0")

                        ' Only leaf accounts (TotalChild = 0) are summed from history, and
                        ' accounts with children are left to UpdateParentAccount. ToList loads all
                        ' leaves first, so no reader stays open while the loop issues further
                        ' commands on the same connection.
                        For Each row In (From p In _dbx.Accounts Where p.TotalChild = 0 Select p).ToList
                            ' Sums Debit minus Credit over this account's history rows. For
                            ' example, debits of 150.123456 and credits of 50 give 100.123456.
                            Dim mBalance = SelectRecord("SUM", DbTable.AccountHistory, DbColumns.Debit + "-" + DbColumns.Credit, DbColumns.AccountNo, row.AccountNo)
                            ' The stored balance is rounded to four places, so the example becomes
                            ' 100.1235. The unrounded 100.123456 is still what UpdateParentAccount
                            ' receives two lines below.
                            row.Balance = RoundDecimal(mBalance, 4)
                            AddUpdateTransactionObject(row, row)
                            ' Called once per leaf with that leaf's account number and unrounded
                            ' balance, so parent accounts are touched once for each leaf under
                            ' them.
                            UpdateParentAccount(row.AccountNo, mBalance)
                        Next

                        ' Reached only once every leaf has been processed. An exception anywhere
                        ' in the loop skips it.
                        _ScopeX.Complete()

                    End Using

                    _dbx.Dispose()
                End Using

                ' Ends the transaction begun at the top, and is reached only if the scope closed
                ' without an exception.
                Commit()

            Catch ex As Exception
                ' Any failure, including one from Commit itself, rolls back and raises the error
                ' event with code 1 marked Critical. The method then returns False without
                ' throwing, so callers must check the result.
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                Return False
            End Try
            Return True
        End Function
    End Class
End Namespace
