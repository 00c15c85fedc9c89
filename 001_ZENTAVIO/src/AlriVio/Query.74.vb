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
        ''' Maps a setting identifier to the name it is stored under. Callers get back exact text,
        ''' so every string here must match the stored name character for character.
        ''' </summary>
        Public Function GetSettingName(ByVal SettingNo As Query.EnumSettings) As String
            Select Case SettingNo
                Case EnumSettings.CogsMethod
                    Return "COGSMethod"
                Case EnumSettings.IsPerpetual
                    Return "IsPerpetual"
                Case EnumSettings.Recalculate
                    Return "Recalculate"
                Case EnumSettings.POSCustomer
                    Return "Default POS Customer"
                Case EnumSettings.POSWarehouse
                    Return "Default POS Warehouse"
                Case EnumSettings.PointFormula
                    Return "Point Formula"
                Case EnumSettings.IncomeTax
                    Return "IncomeTax"
                Case EnumSettings.InventoryAccount
                    Return "Akun Persediaan"
                Case EnumSettings.SalesAccount
                    Return "Akun Penjualan"
                Case EnumSettings.ReturSaleAccount
                    Return "Akun Retur Penjualan"
                Case EnumSettings.DiscSaleAccount
                    Return "Akun Diskon Penjualan"
                Case EnumSettings.DeliveredGoodsAccount
                    Return "Akun Barang Terkirim"
                Case EnumSettings.COGSAccount
                    Return "Akun HPP"
                Case EnumSettings.OtherCogsAccount
                    Return "Akun Retur Pembelian"
                Case EnumSettings.ExpenseAccount
                    Return "Akun Beban"
                Case EnumSettings.UnbilledReceiptAccount
                    Return "Akun Belum Tertagih"
                Case EnumSettings.DPSaleAccount
                    Return "Akun DP Jual"
                Case EnumSettings.ARAccount
                    Return "Akun AR"
                Case EnumSettings.DiscPaymentAccount
                    Return "Akun Disc Pembayaran"
                Case EnumSettings.ReturAccount
                    Return "Akun Retur Jual"
                Case EnumSettings.DiffKurs
                    Return "Akun Selisih Kurs"
                Case EnumSettings.DPPuchaseAccount
                    Return "Akun DP Beli"
                Case EnumSettings.ReturPuchaseAcount
                    Return "Akun Retur Beli"
                Case EnumSettings.DiscPurchaseAccount
                    Return "Akun Disc Pembelian"
                Case EnumSettings.DiscFineAccount
                    Return "Akun Denda"
                Case EnumSettings.DiscFineSaleAccount
                    Return "Akun Disc Denda"
                Case EnumSettings.APAccount
                    Return "Akun AP"
                Case EnumSettings.Tax
                    Return "Tax"
                Case EnumSettings.ServiceTax
                    Return "Service Tax"
                Case EnumSettings.DeliveryCost
                    Return "Delivery Cost"
                Case EnumSettings.DeliveryCostAccount
                    Return "Akun Ongkos Kirim"
                Case EnumSettings.POSType
                    Return "POS Type"
                Case EnumSettings.ManufacturingAccount
                    Return "Akun Biaya Produksi"
                Case EnumSettings.POSHeader
                    Return "POS Header"
                Case EnumSettings.POSFooter
                    Return "POS Footer"
                Case EnumSettings.DeliveryCostTax
                    Return "Delivery Cost Tax"
                Case EnumSettings.ChatServerIPAddress
                    Return "Chat Server IP"
                Case EnumSettings.DefltItemReceiptPriority
                    Return "Prioritas Pembelian"
                Case EnumSettings.IsNegativeQtyAllowed
                    Return "Qty boleh minus"
                Case EnumSettings.SalesNoFormat
                    Return "Format No Penjualan"
                Case EnumSettings.ReturSaleNoFormat
                    Return "Format No Retur Jual"
                Case EnumSettings.SalesQuotationNoFormat
                    Return "Format No Sales Quotation"
                Case EnumSettings.SalesOrderNoFormat
                    Return "Format No Sales Order"
                Case EnumSettings.DeliveryNoFormat
                    Return "Format No Delivery Order"
                Case EnumSettings.ShipmentNoFormat
                    Return "Format No Shipping"
                Case EnumSettings.PaymentNoFormat
                    Return "Format No Pelunasan"
                Case EnumSettings.DPSalesNoFormat
                    Return "Format No DP Penjualan"
                Case EnumSettings.BirthDaySMSTemplate
                    Return "Birthday SMS Template"
                Case EnumSettings.SalesDueDateSMS
                    Return "Sales Due Date SMS"
                Case EnumSettings.MemberExpiredSMS
                    Return "Member Expired SMS"
                Case EnumSettings.DefaultSalesmanCommision
                    Return "Default Selasman Commision ORFormula"
                Case EnumSettings.SetAsDefaultCollectorRole
                    Return "Set As Default Collector Role"
                Case EnumSettings.SetAsDefaultCustomerRole
                    Return "Set As Default Customer Role"
                Case EnumSettings.SetAsDefaultSalesmanRole
                    Return "Set As Default Salesman Role"
                Case EnumSettings.TicketingNoFormat
                    Return "Ticket No Format"
                Case EnumSettings.ServiceWorkOrderNoFormat
                    Return "Service Work Order No Format"
                Case EnumSettings.TicketingEmailTemplate
                    Return "Ticket Email Template"
                Case EnumSettings.ServiceWorkOrderEmailTemplate
                    Return "Service Work Order Email Template"
                Case EnumSettings.ServiceWorkOrderEmailFromTicketTemplate
                    Return "Service Work Order Email From Ticket Template"
                Case EnumSettings.TicketingTitle
                    Return "Ticket Title"
                Case EnumSettings.ServiceWorkOrderTitle
                    Return "Service Work Order Title"
                Case EnumSettings.ServiceWorkOrderTitleFromTicket
                    ' The leading space is part of the returned name. Trimming it would change the
                    ' name returned for this setting.
                    Return " Service Work Order From Ticket Title"
                Case EnumSettings.ConfirmationDefault
                    ' The leading space is part of the returned name, as above.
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
                Case EnumSettings.ModPoin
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
                Case EnumSettings.ServiceChargeCalculateType
                    Return "Service Charge Calculate Type"
                Case EnumSettings.PB1CalculateType
                    Return "PB1 Calculate Type"
                Case EnumSettings.ImageUrl
                    Return "Image URL"
                Case EnumSettings.ChatServerPort
                    Return "Chat Server Port"
                Case EnumSettings.LoadPictureOnline
                    Return "Load Picture Online"
                Case EnumSettings.SavePictureOnline
                    Return "Save Picture Online"
                Case EnumSettings.PictureCompressionPercent
                    Return "Picture CompressionPercent"
                Case EnumSettings.TermOfPaymentStockAccount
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
                Case EnumSettings.SMSSaleTemplate
                    Return "Template SMS Penjualan Harian"
                Case EnumSettings.TicketResponSubjekTemplate
                    Return "Ticket Reponse Template"
                Case EnumSettings.TicketResponSubjek
                    Return "Ticket Reponse Subject"
                Case EnumSettings.TicketResponSMS
                    Return "Ticket SMS Template"
                Case EnumSettings.ForgetPasswordSubject
                    Return "Forget Password Email"
                Case EnumSettings.ForgetPasswordMessage
                    Return "Forget Password Subject"
                Case EnumSettings.ForgetPasswordSMS
                    Return "Forget Password SMS"
                ' Any member without a case here yields an empty string rather than an error. A
                ' new EnumSettings member needs its own case to get a name.
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' Rebuilds every account balance from the posted history. Leaves get the sum of their
        ''' debits minus credits, and each leaf total is passed up to its parents. Returns False
        ''' after rolling back if any step throws.
        ''' </summary>
        Public Function UpdateAllAccount() As Boolean
            ' This runs before the Try, so a failure to open the transaction reaches the caller as
            ' an exception instead of a False result.
            BeginTransaction(_TransactionIsoLevel)
            Try
                Using _dbx As New ZentavioDataContext(_SQLCon)
                    ' The scope is disposed without Complete if the loop throws, so none of its
                    ' work survives a partial run.
                    Using _ScopeX As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                        ' The context uses the same connection transaction as the helper calls
                        ' below, so its queries and updates share that transaction.
                        _dbx.Transaction = _Transac
                        _dbx.CommandTimeout = _TimeOut

                        ' Every nonzero balance, parents included, is zeroed before any leaf is
                        ' processed. Parents then hold only what the loop passes up, so this step
                        ' must stay ahead of the loop.
                        AddUpdateQuery(DbTable.Account, DbColumns.Balance, 0, DbColumns.Balance + "<>0")

                        ' TotalChild = 0 selects the leaf accounts only. ToList loads them all
                        ' before any row is updated inside the loop.
                        For Each row In (From p In _dbx.Accounts Where p.TotalChild = 0 Select p).ToList
                            ' Balance is debit minus credit summed over the account's history. For
                            ' example, debits of 500 and 200 with a credit of 100 give 600.
                            Dim mBalance = SelectRecord("SUM", DbTable.AccountHistory, DbColumns.Debit + "-" + DbColumns.Credit, DbColumns.AccountNo, row.AccountNo)
                            ' Only the leaf's stored value is passed through RoundDecimal. The
                            ' parent update below receives the unrounded mBalance.
                            row.Balance = RoundDecimal(mBalance, 4)
                            AddUpdateTransactionObject(row, row)
                            ' Runs once per leaf with that leaf's total. Each parent therefore
                            ' hears from every leaf beneath it.
                            UpdateParentAccount(row.AccountNo, mBalance)
                        Next

                        ' Reached only after every leaf and its parents have been handled.
                        _ScopeX.Complete()

                    End Using

                    _dbx.Dispose()
                End Using

                ' The connection transaction is committed only after the scope has completed and
                ' been disposed.
                Commit()

            Catch ex As Exception
                ' Rolls back the connection transaction, then raises the error through
                ' OnErrorOccured. The caller sees False, never the exception.
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                Return False
            End Try
            Return True
        End Function
    End Class
End Namespace
