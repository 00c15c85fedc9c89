' Loads one record, or a user's login profile, with a single multi-result stored procedure call
' and flattens every result set it returns into one untyped List(Of Object). The
' EnumSelectStoreProcedure value picks the procedure. NoOrUsername is passed to it as the key, and
' Pass is passed only for Login. The result sets are then read one after another with GetResult,
' in the fixed order the procedure produces them. Serial number and voucher view rows are wrapped
' into their Inherit types before they are appended. All reading happens inside a TransactionScope
' on a context that takes its connection, transaction, timeout and isolation level from
' class-level fields, and the scope is completed only after every set has been read.
Imports ZENTAVIO.AlriVio
Imports System.Data.Linq.SqlClient
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports CalcEngine
Imports System.Transactions
Imports BIS.SharedLibrary

Namespace AlriVio
    Partial Public Class Query
        Inherits SQLFramework

        ''' <summary>
        ''' Returns the rows of all result sets of the chosen procedure as one flat list, so rows of
        ''' unrelated entity types sit side by side and can be told apart only by their runtime type
        ''' or by their position. Every branch passes NoOrUsername as the procedure's key argument,
        ''' and only the Login branch also passes Pass. If the enum value matches none of the ElseIf
        ''' branches, no procedure runs, the scope is still completed and an empty list is returned.
        ''' </summary>
        Public Function SelectLoadDetailUsingSP(StoreProcedure As EnumSelectStoreProcedure, NoOrUsername As String, Optional Pass As String = "") As List(Of Object)
            ' Typed as List(Of Object) so that every branch can append entity lists of different
            ' types with AddRange. Its final order is the order of the AddRange calls, which in
            ' some branches differs from the order in which the sets are read.
            Dim listOfData As New List(Of Object)
            ' With object tracking off, LINQ to SQL does not record the loaded entities for change
            ' submission and treats deferred loading as disabled. Related rows are therefore never
            ' fetched lazily, so products, units and details reach the caller only through the
            ' extra result sets each branch reads explicitly.
            Using DC As New BisDataContext(_SQLCon) With {.ObjectTrackingEnabled = False}
                ' The scope option and isolation level come from class fields. If the option makes
                ' this scope join an existing ambient transaction, System.Transactions requires
                ' that transaction's isolation level to equal _OtherIsoLevel, and otherwise the
                ' constructor throws before any procedure runs.
                Using Scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                    ' Hands the context an explicit ADO.NET transaction, and LINQ to SQL runs the
                    ' procedure's command under it. The transaction must belong to the same
                    ' connection the context was built on.
                    DC.Transaction = _Transac

                    ' LINQ to SQL applies this timeout in seconds to the procedure command, so a
                    ' slow procedure with many result sets fails with a timeout exception here
                    ' rather than waiting indefinitely.
                    DC.CommandTimeout = _TimeOut

                    ' Every branch follows the same contract. It calls one procedure, then calls
                    ' GetResult(Of T) once per result set, and each call moves the reader to the
                    ' next set and maps it to T. The sequence of GetResult calls must therefore
                    ' match the sequence of SELECTs in the procedure exactly. Inserting, removing
                    ' or swapping one call shifts every later set onto the wrong entity type,
                    ' which causes mapping errors or wrongly filled objects.
                    If StoreProcedure = EnumSelectStoreProcedure.LoadAdjustment Then
                        '' SELECT SP LOAD ADJUSTMENT
                        Dim resultSPLoadAdjustment = DC.SPLoadAdjustmentMultiResult(NoOrUsername)
                        ' ToList reads the whole current set into memory before the next GetResult
                        ' moves the reader on. A set that is left unenumerated could not be read
                        ' after the reader has advanced.
                        Dim adjustment = resultSPLoadAdjustment.GetResult(Of Adjustment).ToList
                        Dim product = resultSPLoadAdjustment.GetResult(Of Product).ToList
                        Dim productDetail = resultSPLoadAdjustment.GetResult(Of ProductDetail).ToList
                        Dim productUnit = resultSPLoadAdjustment.GetResult(Of ProductUnit).ToList
                        Dim adjustmentDetail = resultSPLoadAdjustment.GetResult(Of AdjustmentDetail).ToList
                        ' The serial number set is read as a view type here and converted below,
                        ' so the list receives ProductSerialNumberInherit objects, not view rows.
                        Dim ProductSerialNumberInheritViewList = resultSPLoadAdjustment.GetResult(Of ProductSerialNumberInheritView).ToList
                        Dim ProductSerialNumberInheritList As New List(Of ProductSerialNumberInherit)
                        If Not ProductSerialNumberInheritViewList Is Nothing Then
                            ' Each view row is turned into a ProductSerialNumberInherit through
                            ' its constructor. An empty serial set gives an empty list, and the
                            ' AddRange further down then adds nothing.
                            ProductSerialNumberInheritList = (From D In ProductSerialNumberInheritViewList
                                                              Select New ProductSerialNumberInherit(D)).ToList
                        End If
                        ' Read after the serial numbers because that is the procedure's order, and
                        ' converted the same way into VoucherInherit objects.
                        Dim VoucherInheritViewList = resultSPLoadAdjustment.GetResult(Of VoucherInheritView).ToList
                        Dim VoucherInheritList As New List(Of VoucherInherit)
                        If Not VoucherInheritViewList Is Nothing Then
                            VoucherInheritList = (From D In VoucherInheritViewList
                                                  Select New VoucherInherit(D)).ToList
                        End If
                        ' The list order here differs from the read order. Adjustment details are
                        ' appended right after the header although they were read fifth, and
                        ' product details go before products. For example, 1 adjustment, 2
                        ' products, 2 product details, 3 units and 2 adjustment details produce
                        ' Adjustment, 2 AdjustmentDetail, 2 ProductDetail, 2 Product, 3
                        ' ProductUnit, followed by any serial and voucher objects.
                        listOfData.AddRange(adjustment)
                        listOfData.AddRange(adjustmentDetail)
                        listOfData.AddRange(productDetail)
                        listOfData.AddRange(product)
                        listOfData.AddRange(productUnit)
                        listOfData.AddRange(ProductSerialNumberInheritList)
                        listOfData.AddRange(VoucherInheritList)
                    ElseIf StoreProcedure = EnumSelectStoreProcedure.Login Then

                        ' Login is the only branch that sends the password to its procedure. The
                        ' method itself does not inspect the returned User set, so it is left to
                        ' the caller to decide from the list whether the login succeeded.
                        Dim result = DC.SPLoginMultiResult(NoOrUsername, Pass)

                        ' The trailing numbers are the zero-based result set positions, 0 through
                        ' 36, making 37 sets that must be read in exactly this sequence.
                        Dim User = result.GetResult(Of User).ToList ''0
                        Dim Role = result.GetResult(Of Role).ToList ''1
                        Dim RoleOtherSetting = result.GetResult(Of RoleOtherSetting).ToList ''2
                        Dim CompanyProfile = result.GetResult(Of CompanyProfile).ToList ''3
                        Dim [Module] = result.GetResult(Of [Module]).ToList ''4
                        Dim OtherModule = result.GetResult(Of OtherModule).ToList ''5
                        Dim Setting = result.GetResult(Of Setting).ToList ''6
                        Dim CustomSetting = result.GetResult(Of CustomSetting).ToList ''7
                        Dim CustomModule = result.GetResult(Of CustomModule).ToList ''8
                        Dim CustomOtherModule = result.GetResult(Of CustomOtherModule).ToList ''9
                        Dim Account = result.GetResult(Of Account).ToList ''10
                        Dim Report = result.GetResult(Of Report).ToList ''11
                        Dim CustomReport = result.GetResult(Of CustomReport).ToList '' 12

                        ' Positions 13 to 36 hold role-scoped rights plus InvoiceTemplate and
                        ' AllowedRole, read in the numbered order with no gap.
                        Dim RoleCustomModule = result.GetResult(Of RoleCustomModule).ToList '' 13
                        Dim RoleCustomOtherModule = result.GetResult(Of RoleCustomOtherModule).ToList '' 14
                        Dim RoleCustomReport = result.GetResult(Of RoleCustomReport).ToList '' 15
                        Dim RoleReport = result.GetResult(Of RoleReport).ToList '' 16
                        Dim RoleReportCategory = result.GetResult(Of RoleReportCategory).ToList '' 17
                        Dim RoleModule = result.GetResult(Of RoleModule).ToList '' 18
                        Dim RoleOtherModule = result.GetResult(Of RoleOtherModule).ToList '' 19
                        Dim RoleCustomer = result.GetResult(Of RoleCustomer).ToList '' 20
                        Dim RoleCustomerType = result.GetResult(Of RoleCustomerType).ToList ''21
                        Dim RoleSupplier = result.GetResult(Of RoleSupplier).ToList ''22
                        Dim RoleSupplierType = result.GetResult(Of RoleSupplierType).ToList ''23
                        Dim RoleProduct = result.GetResult(Of RoleProduct).ToList ''24
                        Dim RoleCategory = result.GetResult(Of RoleCategory).ToList ''25
                        Dim RoleChat = result.GetResult(Of RoleChat).ToList ''26
                        Dim RoleAccount = result.GetResult(Of RoleAccount).ToList ''27
                        Dim RoleAccountType = result.GetResult(Of RoleAccountType).ToList ''28
                        Dim RoleAccountAuthorization = result.GetResult(Of RoleAccountAuthorization).ToList ''29
                        Dim RoleAccountVerification = result.GetResult(Of RoleAccountVerification).ToList ''30
                        Dim RoleKitchenCategory = result.GetResult(Of RoleKitchenCategory).ToList ''31
                        Dim RoleReminder = result.GetResult(Of RoleReminder).ToList ''32
                        Dim RoleAdvanceReport = result.GetResult(Of RoleAdvanceReport).ToList ''33
                        Dim InvoiceTemplate = result.GetResult(Of InvoiceTemplate).ToList ''34
                        Dim RoleBranch = result.GetResult(Of RoleBranch).ToList ''35
                        Dim AllowedRole = result.GetResult(Of AllowedRole).ToList ''36

                        ' Appending follows the numbered read order for every set except two.
                        ' RoleAccountAuthorization, read at position 29, is appended before
                        ' RoleAccountType, read at 28, so the list order differs from the
                        ' procedure order there.
                        listOfData.AddRange(User)
                        listOfData.AddRange(Role)
                        listOfData.AddRange(RoleOtherSetting)
                        listOfData.AddRange(CompanyProfile)
                        listOfData.AddRange([Module])
                        listOfData.AddRange(OtherModule)
                        listOfData.AddRange(Setting)
                        listOfData.AddRange(CustomSetting)
                        listOfData.AddRange(CustomModule)
                        listOfData.AddRange(CustomOtherModule)
                        listOfData.AddRange(Account)
                        listOfData.AddRange(Report)
                        listOfData.AddRange(CustomReport)
                        listOfData.AddRange(RoleCustomModule)
                        listOfData.AddRange(RoleCustomOtherModule)
                        listOfData.AddRange(RoleCustomReport)
                        listOfData.AddRange(RoleReport)
                        listOfData.AddRange(RoleReportCategory)
                        listOfData.AddRange(RoleModule)
                        listOfData.AddRange(RoleOtherModule)
                        listOfData.AddRange(RoleCustomer)
                        listOfData.AddRange(RoleCustomerType)
                        listOfData.AddRange(RoleSupplier)
                        listOfData.AddRange(RoleSupplierType)
                        listOfData.AddRange(RoleProduct)
                        listOfData.AddRange(RoleCategory)
                        listOfData.AddRange(RoleChat)
                        listOfData.AddRange(RoleAccount)
                        listOfData.AddRange(RoleAccountAuthorization)
                        listOfData.AddRange(RoleAccountType)
                        listOfData.AddRange(RoleAccountVerification)
                        listOfData.AddRange(RoleKitchenCategory)
                        listOfData.AddRange(RoleReminder)
                        listOfData.AddRange(RoleAdvanceReport)
                        listOfData.AddRange(InvoiceTemplate)
                        listOfData.AddRange(RoleBranch)
                        listOfData.AddRange(AllowedRole)
                    ElseIf StoreProcedure = EnumSelectStoreProcedure.Sales Then
                        ' Unlike the Adjustment branch, the Sales branch appends each set
                        ' immediately after reading it, so the list order equals the procedure
                        ' order. For example, 1 sale, 2 products, 2 product details, 3 units and 2
                        ' sales details with no further rows give a list of 10 objects in that
                        ' sequence.
                        Dim result = DC.SPLoadSalesMultiResult(NoOrUsername)

                        Dim Sales = result.GetResult(Of Sales).ToList
                        listOfData.AddRange(Sales)

                        Dim Product = result.GetResult(Of Product).ToList
                        listOfData.AddRange(Product)

                        Dim ProductDetail = result.GetResult(Of ProductDetail).ToList
                        listOfData.AddRange(ProductDetail)

                        Dim ProductUnit = result.GetResult(Of ProductUnit).ToList
                        listOfData.AddRange(ProductUnit)

                        Dim SalesDetail = result.GetResult(Of SalesDetail).ToList
                        listOfData.AddRange(SalesDetail)

                        ' Serial numbers come sixth, after the sales detail set, and are converted
                        ' to ProductSerialNumberInherit before being appended.
                        Dim ProductSerialNumberInheritViewList = result.GetResult(Of ProductSerialNumberInheritView).ToList
                        If Not ProductSerialNumberInheritViewList Is Nothing Then
                            Dim ProductSerialNumberInheritList As List(Of ProductSerialNumberInherit) = (From D In ProductSerialNumberInheritViewList
                                                                                                         Select New ProductSerialNumberInherit(D)).ToList
                            listOfData.AddRange(ProductSerialNumberInheritList)
                        End If

                        ' Vouchers follow the serial numbers and are converted to VoucherInherit
                        ' in the same way.
                        Dim VoucherInheritViewList = result.GetResult(Of VoucherInheritView).ToList
                        If Not VoucherInheritViewList Is Nothing Then
                            Dim VoucherInheritList As List(Of VoucherInherit) = (From D In VoucherInheritViewList
                                                                                 Select New VoucherInherit(D)).ToList
                            listOfData.AddRange(VoucherInheritList)
                        End If

                        ' The remaining five sets, down payments, installments, customer down
                        ' payments, sales orders and delivery orders, are read and appended as
                        ' plain entities in this fixed order, ending the Sales branch after 12
                        ' GetResult calls.
                        Dim SalesDownPayment = result.GetResult(Of SalesDownPayment).ToList
                        listOfData.AddRange(SalesDownPayment)

                        Dim SalesInstallment = result.GetResult(Of SalesInstallment).ToList
                        listOfData.AddRange(SalesInstallment)

                        Dim CustomerDownPayment = result.GetResult(Of CustomerDownPayment).ToList
                        listOfData.AddRange(CustomerDownPayment)

                        Dim SalesOrder = result.GetResult(Of SalesOrder).ToList
                        listOfData.AddRange(SalesOrder)

                        Dim DeliveryOrder = result.GetResult(Of DeliveryOrder).ToList
                        listOfData.AddRange(DeliveryOrder)

                    ElseIf StoreProcedure = EnumSelectStoreProcedure.ServiceWorkOrder Then
                        ' Reads the work order header, products, product details, units, work
                        ' order details, item details and serial numbers, seven sets in all. No
                        ' voucher set is read in this branch.
                        Dim result = DC.SPLoadServiceWorkOrderMultiResult(NoOrUsername)

                        ' The header set comes first, as in the other document branches, so that
                        ' the header object leads the list.
                        Dim resultModel = result.GetResult(Of ServiceWorkOrder).ToList
                        listOfData.AddRange(resultModel)
                        Dim Product = result.GetResult(Of Product).ToList
                        listOfData.AddRange(Product)
                        Dim ProductDetail = result.GetResult(Of ProductDetail).ToList
                        listOfData.AddRange(ProductDetail)
                        Dim ProductUnit = result.GetResult(Of ProductUnit).ToList
                        listOfData.AddRange(ProductUnit)
                        Dim resultDetail = result.GetResult(Of ServiceWorkOrderDetail).ToList
                        listOfData.AddRange(resultDetail)
                        Dim resultDetailItem = result.GetResult(Of ServiceWorkOrderItemDetail).ToList
                        listOfData.AddRange(resultDetailItem)
                        Dim ProductSerialNumberInheritViewList = result.GetResult(Of ProductSerialNumberInheritView).ToList
                        If Not ProductSerialNumberInheritViewList Is Nothing Then
                            Dim ProductSerialNumberInheritList = (From D In ProductSerialNumberInheritViewList
                                                                  Select New ProductSerialNumberInherit(D)).ToList
                            listOfData.AddRange(ProductSerialNumberInheritList)
                        End If

                    ElseIf StoreProcedure = EnumSelectStoreProcedure.Purchase Then
                        ' The Purchase branch reads 13 sets. After the header, product data,
                        ' purchase details, serials and vouchers, it reads purchase down payments,
                        ' installments, supplier down payments, purchase orders, received items
                        ' and purchase expenses, each appended as soon as it is read.
                        Dim result = DC.SPLoadPurchaseMultiResult(NoOrUsername)

                        Dim resultModel = result.GetResult(Of Purchase).ToList
                        listOfData.AddRange(resultModel)
                        Dim Product = result.GetResult(Of Product).ToList
                        listOfData.AddRange(Product)
                        Dim ProductDetail = result.GetResult(Of ProductDetail).ToList
                        listOfData.AddRange(ProductDetail)
                        Dim ProductUnit = result.GetResult(Of ProductUnit).ToList
                        listOfData.AddRange(ProductUnit)
                        Dim resultDetail = result.GetResult(Of PurchaseDetail).ToList
                        listOfData.AddRange(resultDetail)
                        Dim ProductSerialNumberInheritViewList = result.GetResult(Of ProductSerialNumberInheritView).ToList
                        If Not ProductSerialNumberInheritViewList Is Nothing Then
                            Dim ProductSerialNumberInheritList = (From D In ProductSerialNumberInheritViewList
                                                                  Select New ProductSerialNumberInherit(D)).ToList
                            listOfData.AddRange(ProductSerialNumberInheritList)
                        End If
                        Dim VoucherInheritViewList = result.GetResult(Of VoucherInheritView).ToList
                        If Not VoucherInheritViewList Is Nothing Then
                            Dim VoucherInheritList = (From D In VoucherInheritViewList
                                                      Select New VoucherInherit(D)).ToList
                            listOfData.AddRange(VoucherInheritList)
                        End If
                        Dim PurchaseDownPayment = result.GetResult(Of PurchaseDownPayment).ToList
                        listOfData.AddRange(PurchaseDownPayment)
                        Dim PurchaseInstallment = result.GetResult(Of PurchaseInstallment).ToList
                        listOfData.AddRange(PurchaseInstallment)
                        Dim SupplierDownPayment = result.GetResult(Of SupplierDownPayment).ToList
                        listOfData.AddRange(SupplierDownPayment)
                        Dim PurchaseOrder = result.GetResult(Of PurchaseOrder).ToList
                        listOfData.AddRange(PurchaseOrder)
                        Dim ReceivedItem = result.GetResult(Of ReceivedItem).ToList
                        listOfData.AddRange(ReceivedItem)
                        Dim PurchaseExpense = result.GetResult(Of PurchaseExpense).ToList
                        listOfData.AddRange(PurchaseExpense)

                    ElseIf StoreProcedure = EnumSelectStoreProcedure.PurchaseOrder Then
                        ' Reads six sets: the purchase order header, products, product details,
                        ' units, purchase order details and serial numbers. No voucher set is
                        ' read.
                        Dim result = DC.SPLoadPurchaseOrderMultiResult(NoOrUsername)

                        Dim resultModel = result.GetResult(Of PurchaseOrder).ToList
                        listOfData.AddRange(resultModel)
                        Dim Product = result.GetResult(Of Product).ToList
                        listOfData.AddRange(Product)
                        Dim ProductDetail = result.GetResult(Of ProductDetail).ToList
                        listOfData.AddRange(ProductDetail)
                        Dim ProductUnit = result.GetResult(Of ProductUnit).ToList
                        listOfData.AddRange(ProductUnit)
                        Dim resultDetail = result.GetResult(Of PurchaseOrderDetail).ToList
                        listOfData.AddRange(resultDetail)
                        Dim ProductSerialNumberInheritViewList = result.GetResult(Of ProductSerialNumberInheritView).ToList
                        If Not ProductSerialNumberInheritViewList Is Nothing Then
                            Dim ProductSerialNumberInheritList = (From D In ProductSerialNumberInheritViewList
                                                                  Select New ProductSerialNumberInherit(D)).ToList
                            listOfData.AddRange(ProductSerialNumberInheritList)
                        End If

                    ElseIf StoreProcedure = EnumSelectStoreProcedure.RI Then
                        ' Same pattern for received items. Products and details come between the
                        ' header and the received item details, and serial numbers are converted
                        ' before they are appended.
                        Dim result = DC.SPLoadReceivedItemsMultiResult(NoOrUsername)
                        Dim ReceivedItem = result.GetResult(Of ReceivedItem).ToList
                        listOfData.AddRange(ReceivedItem)
                        Dim Product = result.GetResult(Of Product).ToList
                        listOfData.AddRange(Product)
                        Dim ProductDetail = result.GetResult(Of ProductDetail).ToList
                        listOfData.AddRange(ProductDetail)
                        Dim ProductUnit = result.GetResult(Of ProductUnit).ToList
                        listOfData.AddRange(ProductUnit)
                        Dim ReceivedItemDetail = result.GetResult(Of ReceivedItemDetail).ToList
                        listOfData.AddRange(ReceivedItemDetail)

                        Dim ProductSerialNumberInheritViewList = result.GetResult(Of ProductSerialNumberInheritView).ToList
                        If Not ProductSerialNumberInheritViewList Is Nothing Then
                            Dim ProductSerialNumberInheritList = (From D In ProductSerialNumberInheritViewList
                                                                  Select New ProductSerialNumberInherit(D)).ToList
                            listOfData.AddRange(ProductSerialNumberInheritList)
                        End If

                        ' PurchaseSN is the last set of this procedure and is appended as raw
                        ' entities without any conversion.
                        Dim PurchaseSN = result.GetResult(Of PurchaseSN).ToList
                        listOfData.AddRange(PurchaseSN)

                    ElseIf StoreProcedure = EnumSelectStoreProcedure.SalesOrder Then

                        ' Reads the sales order header, products, product details, units, sales
                        ' order details and serial numbers, appending each set as soon as it is
                        ' read.
                        Dim result = DC.SPLoadsalesOrderMultiResult(NoOrUsername)

                        Dim resultModel = result.GetResult(Of SalesOrder).ToList
                        listOfData.AddRange(resultModel)
                        Dim Product = result.GetResult(Of Product).ToList
                        listOfData.AddRange(Product)
                        Dim ProductDetail = result.GetResult(Of ProductDetail).ToList
                        listOfData.AddRange(ProductDetail)
                        Dim ProductUnit = result.GetResult(Of ProductUnit).ToList
                        listOfData.AddRange(ProductUnit)
                        Dim resultDetail = result.GetResult(Of SalesOrderDetail).ToList
                        listOfData.AddRange(resultDetail)

                        Dim ProductSerialNumberInheritViewList = result.GetResult(Of ProductSerialNumberInheritView).ToList
                        If Not ProductSerialNumberInheritViewList Is Nothing Then
                            Dim ProductSerialNumberInheritList = (From D In ProductSerialNumberInheritViewList
                                                                  Select New ProductSerialNumberInherit(D)).ToList
                            listOfData.AddRange(ProductSerialNumberInheritList)
                        End If
                    ElseIf StoreProcedure = EnumSelectStoreProcedure.DeliveryOrder Then
                        ' Reads the delivery order header, products, product details, units,
                        ' delivery order details and serial numbers, six sets with no voucher set.
                        Dim result = DC.SPLoadDeliveryOrderMultiResult(NoOrUsername)
                        Dim resultModel = result.GetResult(Of DeliveryOrder).ToList
                        listOfData.AddRange(resultModel)
                        Dim Product = result.GetResult(Of Product).ToList
                        listOfData.AddRange(Product)
                        Dim ProductDetail = result.GetResult(Of ProductDetail).ToList
                        listOfData.AddRange(ProductDetail)
                        Dim ProductUnit = result.GetResult(Of ProductUnit).ToList
                        listOfData.AddRange(ProductUnit)
                        Dim resultDetail = result.GetResult(Of DeliveryOrderDetail).ToList
                        listOfData.AddRange(resultDetail)
                        Dim ProductSerialNumberInheritViewList = result.GetResult(Of ProductSerialNumberInheritView).ToList
                        If Not ProductSerialNumberInheritViewList Is Nothing Then
                            Dim ProductSerialNumberInheritList = (From D In ProductSerialNumberInheritViewList
                                                                  Select New ProductSerialNumberInherit(D)).ToList
                            listOfData.AddRange(ProductSerialNumberInheritList)
                        End If
                    ElseIf StoreProcedure = EnumSelectStoreProcedure.SalesQuotation Then
                        '' SELECT SP LOAD SalesQuotation
                        Dim resultSPLoadSalesQuotation = DC.SPLoadSalesQuotationMultiResult(NoOrUsername)
                        ' All five sets are read first and appended afterwards in the same order,
                        ' so the list order matches the procedure order. This branch reads no
                        ' serial or voucher set.
                        Dim salesQuotation = resultSPLoadSalesQuotation.GetResult(Of SalesQuotation).ToList
                        Dim product = resultSPLoadSalesQuotation.GetResult(Of Product).ToList
                        Dim productDetail = resultSPLoadSalesQuotation.GetResult(Of ProductDetail).ToList
                        Dim productUnit = resultSPLoadSalesQuotation.GetResult(Of ProductUnit).ToList
                        Dim salesQuotationDetail = resultSPLoadSalesQuotation.GetResult(Of SalesQuotationDetail).ToList
                        listOfData.AddRange(salesQuotation)
                        listOfData.AddRange(product)
                        listOfData.AddRange(productDetail)
                        listOfData.AddRange(productUnit)
                        listOfData.AddRange(salesQuotationDetail)
                    ElseIf StoreProcedure = EnumSelectStoreProcedure.PurchaseRequisition Then
                        '' SELECT SP LOAD PURCHASE REQUISITION
                        Dim resultSPLoadPurchaseRequisition = DC.SPLoadPurchaseRequisitionMultiResult(NoOrUsername)
                        ' Same shape as the sales quotation branch: five sets read up front and
                        ' then appended in read order, with no serial or voucher set.
                        Dim purchaseRequisition = resultSPLoadPurchaseRequisition.GetResult(Of PurchaseRequisition).ToList
                        Dim product = resultSPLoadPurchaseRequisition.GetResult(Of Product).ToList
                        Dim productDetail = resultSPLoadPurchaseRequisition.GetResult(Of ProductDetail).ToList
                        Dim productUnit = resultSPLoadPurchaseRequisition.GetResult(Of ProductUnit).ToList
                        Dim purchaseRequisitionDetail = resultSPLoadPurchaseRequisition.GetResult(Of PurchaseRequisitionDetail).ToList
                        listOfData.AddRange(purchaseRequisition)
                        listOfData.AddRange(product)
                        listOfData.AddRange(productDetail)
                        listOfData.AddRange(productUnit)
                        listOfData.AddRange(purchaseRequisitionDetail)
                    ElseIf StoreProcedure = EnumSelectStoreProcedure.SalesReturn Then
                        '' SELECT SP LOAD SALES RETURN
                        Dim resultSPLoadSalesReturn = DC.SPLoadSalesReturnMultiResult(NoOrUsername)
                        ' The five main sets are read and appended first. The serial number set is
                        ' read only afterwards, so it must be the sixth set the procedure returns.
                        Dim salesReturn = resultSPLoadSalesReturn.GetResult(Of SalesReturn).ToList
                        Dim product = resultSPLoadSalesReturn.GetResult(Of Product).ToList
                        Dim productDetail = resultSPLoadSalesReturn.GetResult(Of ProductDetail).ToList
                        Dim productUnit = resultSPLoadSalesReturn.GetResult(Of ProductUnit).ToList
                        Dim salesReturnDetail = resultSPLoadSalesReturn.GetResult(Of SalesReturnDetail).ToList

                        listOfData.AddRange(salesReturn)
                        listOfData.AddRange(product)
                        listOfData.AddRange(productDetail)
                        listOfData.AddRange(productUnit)
                        listOfData.AddRange(salesReturnDetail)

                        ' Converted serial objects land after the return details in the list.
                        Dim ProductSerialNumberInheritViewList = resultSPLoadSalesReturn.GetResult(Of ProductSerialNumberInheritView).ToList()
                        If Not ProductSerialNumberInheritViewList Is Nothing Then
                            Dim ProductSerialNumberInheritList = (From D In ProductSerialNumberInheritViewList
                                                                  Select New ProductSerialNumberInherit(D)).ToList
                            listOfData.AddRange(ProductSerialNumberInheritList)
                        End If

                    ElseIf StoreProcedure = EnumSelectStoreProcedure.PurchaseReturn Then
                        '' SELECT SP LOAD PURCHASE RETURN
                        Dim resultSPLoadPurchaseReturn = DC.SPLoadPurchaseReturnMultiResult(NoOrUsername)
                        ' Reads the return header, products, product details, units and return
                        ' details, then serial numbers and vouchers as the sixth and seventh sets.
                        Dim purchaseReturn = resultSPLoadPurchaseReturn.GetResult(Of PurchaseReturn).ToList
                        Dim product = resultSPLoadPurchaseReturn.GetResult(Of Product).ToList
                        Dim productDetail = resultSPLoadPurchaseReturn.GetResult(Of ProductDetail).ToList
                        Dim productUnit = resultSPLoadPurchaseReturn.GetResult(Of ProductUnit).ToList
                        Dim purchaseReturnDetail = resultSPLoadPurchaseReturn.GetResult(Of PurchaseReturnDetail).ToList

                        listOfData.AddRange(purchaseReturn)
                        listOfData.AddRange(product)
                        listOfData.AddRange(productDetail)
                        listOfData.AddRange(productUnit)
                        listOfData.AddRange(purchaseReturnDetail)

                        Dim ProductSerialNumberInheritViewList = resultSPLoadPurchaseReturn.GetResult(Of ProductSerialNumberInheritView).ToList
                        If Not ProductSerialNumberInheritViewList Is Nothing Then
                            Dim ProductSerialNumberInheritList = (From D In ProductSerialNumberInheritViewList
                                                                  Select New ProductSerialNumberInherit(D)).ToList
                            listOfData.AddRange(ProductSerialNumberInheritList)
                        End If

                        ' Vouchers are converted to VoucherInherit and appended last, after the
                        ' serial objects.
                        Dim VoucherInheritViewList = resultSPLoadPurchaseReturn.GetResult(Of VoucherInheritView).ToList
                        If Not VoucherInheritViewList Is Nothing Then
                            Dim VoucherInheritList As List(Of VoucherInherit) = (From D In VoucherInheritViewList
                                                                                 Select New VoucherInherit(D)).ToList
                            listOfData.AddRange(VoucherInheritList)
                        End If
                    ElseIf StoreProcedure = EnumSelectStoreProcedure.Shipping2 Then
                        ' Reads the shipping header, products, product details, units, shipping
                        ' details and serial numbers, appending each set as soon as it is read.
                        Dim result = DC.SPLoadShipping2MultiResult(NoOrUsername)
                        Dim Shippings2 = result.GetResult(Of Shippings2).ToList
                        listOfData.AddRange(Shippings2)
                        Dim Product = result.GetResult(Of Product).ToList
                        listOfData.AddRange(Product)
                        Dim ProductDetail = result.GetResult(Of ProductDetail).ToList
                        listOfData.AddRange(ProductDetail)
                        Dim ProductUnit = result.GetResult(Of ProductUnit).ToList
                        listOfData.AddRange(ProductUnit)
                        Dim ShippingDetails2 = result.GetResult(Of ShippingDetails2).ToList
                        listOfData.AddRange(ShippingDetails2)
                        Dim ProductSerialNumberInheritViewList = result.GetResult(Of ProductSerialNumberInheritView).ToList()
                        If Not ProductSerialNumberInheritViewList Is Nothing Then
                            Dim ProductSerialNumberInheritList = (From D In ProductSerialNumberInheritViewList
                                                                  Select New ProductSerialNumberInherit(D)).ToList
                            listOfData.AddRange(ProductSerialNumberInheritList)
                        End If

                    ElseIf StoreProcedure = EnumSelectStoreProcedure.Receiving2 Then
                        ' Mirrors the Shipping2 branch for receivings: header, products, product
                        ' details, units, receiving details and serial numbers.
                        Dim result = DC.SPLoadReceiving2MultiResult(NoOrUsername)
                        Dim resultModel = result.GetResult(Of Receivings2).ToList
                        listOfData.AddRange(resultModel)
                        Dim Product = result.GetResult(Of Product).ToList
                        listOfData.AddRange(Product)
                        Dim ProductDetail = result.GetResult(Of ProductDetail).ToList
                        listOfData.AddRange(ProductDetail)
                        Dim ProductUnit = result.GetResult(Of ProductUnit).ToList
                        listOfData.AddRange(ProductUnit)
                        Dim resultDetail = result.GetResult(Of ReceivingDetails2).ToList
                        listOfData.AddRange(resultDetail)
                        Dim ProductSerialNumberInheritViewList = result.GetResult(Of ProductSerialNumberInheritView).ToList()
                        If Not ProductSerialNumberInheritViewList Is Nothing Then
                            Dim ProductSerialNumberInheritList = (From D In ProductSerialNumberInheritViewList
                                                                  Select New ProductSerialNumberInherit(D)).ToList
                            listOfData.AddRange(ProductSerialNumberInheritList)
                        End If
                    ElseIf StoreProcedure = EnumSelectStoreProcedure.SupplierPayment Then
                        ' This branch loads no product data. It reads seven sets: the supplier
                        ' payment, supplier down payments, purchases, purchase returns, payment
                        ' details, payment down payment links and payment discounts, appending
                        ' each in read order.
                        Dim result = DC.SPLoadSupplierPaymentMultiResult(NoOrUsername)

                        Dim SupplierPayment = result.GetResult(Of SupplierPayment).ToList
                        listOfData.AddRange(SupplierPayment)

                        Dim SupplierDownPayment = result.GetResult(Of SupplierDownPayment).ToList
                        listOfData.AddRange(SupplierDownPayment)

                        Dim Purchase = result.GetResult(Of Purchase).ToList
                        listOfData.AddRange(Purchase)

                        Dim PurchaseReturn = result.GetResult(Of PurchaseReturn).ToList
                        listOfData.AddRange(PurchaseReturn)

                        Dim SupplierPaymentDetail = result.GetResult(Of SupplierPaymentDetail).ToList
                        listOfData.AddRange(SupplierPaymentDetail)

                        Dim SupplierPaymentDP = result.GetResult(Of SupplierPaymentDP).ToList
                        listOfData.AddRange(SupplierPaymentDP)

                        Dim SupplierPaymentDiscount = result.GetResult(Of SupplierPaymentDiscount).ToList
                        listOfData.AddRange(SupplierPaymentDiscount)

                    ElseIf StoreProcedure = EnumSelectStoreProcedure.CustomerPayment Then
                        ' The customer-side counterpart reads eight sets, because sales
                        ' installments come between customer down payments and sales, and then
                        ' returns, details, down payment links and discounts follow. The called
                        ' member name is spelled SPLoadCutomerPaymentMultiResult and must stay
                        ' that way to match the context.
                        Dim result = DC.SPLoadCutomerPaymentMultiResult(NoOrUsername)

                        Dim CustomerPayment = result.GetResult(Of CustomerPayment).ToList
                        listOfData.AddRange(CustomerPayment)

                        Dim CustomerDownPayment = result.GetResult(Of CustomerDownPayment).ToList
                        listOfData.AddRange(CustomerDownPayment)

                        Dim SalesInstallment = result.GetResult(Of SalesInstallment).ToList
                        listOfData.AddRange(SalesInstallment)

                        Dim Sales = result.GetResult(Of Sales).ToList
                        listOfData.AddRange(Sales)

                        Dim SalesReturn = result.GetResult(Of SalesReturn).ToList
                        listOfData.AddRange(SalesReturn)

                        Dim CustomerPaymentDetail = result.GetResult(Of CustomerPaymentDetail).ToList
                        listOfData.AddRange(CustomerPaymentDetail)

                        Dim CustomerPaymentDP = result.GetResult(Of CustomerPaymentDP).ToList
                        listOfData.AddRange(CustomerPaymentDP)

                        Dim CustomerPaymentDiscount = result.GetResult(Of CustomerPaymentDiscount).ToList
                        listOfData.AddRange(CustomerPaymentDiscount)
                    ElseIf StoreProcedure = EnumSelectStoreProcedure.Production Then
                        ' In this branch ProductUnit is read before ProductDetail, the reverse of
                        ' most other branches, so this order is tied to the production procedure's
                        ' SELECT order and must not be aligned with the others.
                        Dim result = DC.SPLoadProductionMultiResult(NoOrUsername)

                        Dim production = result.GetResult(Of Production).ToList
                        listOfData.AddRange(production)

                        Dim product = result.GetResult(Of Product).ToList
                        listOfData.AddRange(product)

                        Dim productUnit = result.GetResult(Of ProductUnit).ToList
                        listOfData.AddRange(productUnit)

                        Dim productDetail = result.GetResult(Of ProductDetail).ToList
                        listOfData.AddRange(productDetail)

                        Dim productionExpense = result.GetResult(Of ProductionExpense).ToList
                        listOfData.AddRange(productionExpense)

                        ' Account rows come between production expenses and production result
                        ' accounts in the procedure output.
                        Dim account = result.GetResult(Of Account).ToList
                        listOfData.AddRange(account)

                        Dim productionResultAccount = result.GetResult(Of ProductionResultAccount).ToList
                        listOfData.AddRange(productionResultAccount)

                        Dim productionDetail = result.GetResult(Of ProductionDetail).ToList
                        listOfData.AddRange(productionDetail)

                        Dim productionResult = result.GetResult(Of ProductionResult).ToList
                        listOfData.AddRange(productionResult)

                        ' First serial number set of the production procedure, read after the
                        ' production details and results.
                        Dim ProductSerialNumberInheritViewList = result.GetResult(Of ProductSerialNumberInheritView).ToList
                        If Not ProductSerialNumberInheritViewList Is Nothing Then
                            Dim ProductSerialNumberInheritList = (From d In ProductSerialNumberInheritViewList
                                                                  Select New ProductSerialNumberInherit(d)).ToList
                            listOfData.AddRange(ProductSerialNumberInheritList)
                        End If

                        ' Reading the same view type again does not reread the previous set.
                        ' GetResult moves to the next result set, so the procedure must return a
                        ' second serial number set here, and its converted rows are appended right
                        ' after those of the first set.
                        Dim ProductSerialNumberInheritBomViewList = result.GetResult(Of ProductSerialNumberInheritView).ToList
                        If Not ProductSerialNumberInheritBomViewList Is Nothing Then
                            Dim ProductSerialNumberInheritBomList = (From d In ProductSerialNumberInheritBomViewList
                                                                     Select New ProductSerialNumberInherit(d)).ToList
                            listOfData.AddRange(ProductSerialNumberInheritBomList)
                        End If

                        ' Bills of material, work orders and work order details are the last three
                        ' sets of the production procedure, 15 sets in total.
                        Dim bom = result.GetResult(Of BillOfMaterial).ToList
                        listOfData.AddRange(bom)

                        Dim workorder = result.GetResult(Of WorkOrder).ToList
                        listOfData.AddRange(workorder)

                        Dim workorderdetail = result.GetResult(Of WorkOrderDetail).ToList
                        listOfData.AddRange(workorderdetail)

                    ElseIf StoreProcedure = EnumSelectStoreProcedure.BillOfMaterial Then

                        ' Reads six sets: bills of material, products, units, conversion costs,
                        ' BOM costs and BOM details. Unlike most branches, it reads no
                        ' ProductDetail set and no serial set.
                        Dim result = DC.SPLoadBOMMultiResult(NoOrUsername)
                        Dim bom = result.GetResult(Of BillOfMaterial).ToList
                        listOfData.AddRange(bom)

                        Dim Product = result.GetResult(Of Product).ToList
                        listOfData.AddRange(Product)

                        Dim ProductUnit = result.GetResult(Of ProductUnit).ToList
                        listOfData.AddRange(ProductUnit)

                        Dim BOMConvertionCost = result.GetResult(Of ConvertionCost).ToList
                        listOfData.AddRange(BOMConvertionCost)

                        Dim BOMCost = result.GetResult(Of BillOfMaterialCost).ToList
                        listOfData.AddRange(BOMCost)

                        Dim BOMDetail = result.GetResult(Of BillOfMaterialDetail).ToList
                        listOfData.AddRange(BOMDetail)

                    ElseIf StoreProcedure = EnumSelectStoreProcedure.WorkOrder Then

                        ' BillOfMaterialDetail is read before BillOfMaterialCost here, the reverse
                        ' of the BillOfMaterial branch, so each branch's order follows its own
                        ' procedure. Nine sets are read, ending with work order details, costs and
                        ' materials.
                        Dim result = DC.SPLoadWorkOrderMultiResult(NoOrUsername)
                        Dim workorder = result.GetResult(Of WorkOrder).ToList
                        listOfData.AddRange(workorder)

                        Dim Product = result.GetResult(Of Product).ToList
                        listOfData.AddRange(Product)

                        Dim ProductUnit = result.GetResult(Of ProductUnit).ToList
                        listOfData.AddRange(ProductUnit)

                        Dim BOMConvertionCost = result.GetResult(Of ConvertionCost).ToList
                        listOfData.AddRange(BOMConvertionCost)

                        Dim BOMDetail = result.GetResult(Of BillOfMaterialDetail).ToList
                        listOfData.AddRange(BOMDetail)

                        Dim BOMCost = result.GetResult(Of BillOfMaterialCost).ToList
                        listOfData.AddRange(BOMCost)

                        Dim WorkOrderDetail = result.GetResult(Of WorkOrderDetail).ToList
                        listOfData.AddRange(WorkOrderDetail)

                        Dim WorkOrderCost = result.GetResult(Of WorkOrderCost).ToList
                        listOfData.AddRange(WorkOrderCost)

                        Dim WorkOrderMaterial = result.GetResult(Of WorkOrderMaterial).ToList
                        listOfData.AddRange(WorkOrderMaterial)

                    ElseIf StoreProcedure = EnumSelectStoreProcedure.MaterialRelease Then
                        ' Reads the material release header, products, units, work order details,
                        ' release details and serial numbers, with no ProductDetail set.
                        Dim result = DC.SPLoadMaterialReleaseMultiResult(NoOrUsername)
                        Dim MaterialRelease = result.GetResult(Of MaterialRelease).ToList
                        listOfData.AddRange(MaterialRelease)

                        Dim Product = result.GetResult(Of Product).ToList
                        listOfData.AddRange(Product)

                        Dim ProductUnit = result.GetResult(Of ProductUnit).ToList
                        listOfData.AddRange(ProductUnit)

                        Dim WorkOrderDetail = result.GetResult(Of WorkOrderDetail).ToList
                        listOfData.AddRange(WorkOrderDetail)

                        Dim MaterialReleaseDetail = result.GetResult(Of MaterialReleaseDetail).ToList
                        listOfData.AddRange(MaterialReleaseDetail)

                        Dim ProductSerialNumberInheritViewList = result.GetResult(Of ProductSerialNumberInheritView).ToList
                        If Not ProductSerialNumberInheritViewList Is Nothing Then
                            Dim ProductSerialNumberInheritList = (From d In ProductSerialNumberInheritViewList
                                                                  Select New ProductSerialNumberInherit(d)).ToList
                            listOfData.AddRange(ProductSerialNumberInheritList)
                        End If
                    ElseIf StoreProcedure = EnumSelectStoreProcedure.MaterialResult Then
                        ' Same layout as MaterialRelease, with result details in place of release
                        ' details, ending with converted serial numbers.
                        Dim result = DC.SPLoadMaterialResultMultiResult(NoOrUsername)
                        Dim MaterialResult = result.GetResult(Of MaterialResult).ToList
                        listOfData.AddRange(MaterialResult)

                        Dim Product = result.GetResult(Of Product).ToList
                        listOfData.AddRange(Product)

                        Dim ProductUnit = result.GetResult(Of ProductUnit).ToList
                        listOfData.AddRange(ProductUnit)

                        Dim WorkOrderDetail = result.GetResult(Of WorkOrderDetail).ToList
                        listOfData.AddRange(WorkOrderDetail)

                        Dim MaterialResultDetail = result.GetResult(Of MaterialResultDetail).ToList
                        listOfData.AddRange(MaterialResultDetail)
                        Dim ProductSerialNumberInheritViewList = result.GetResult(Of ProductSerialNumberInheritView).ToList
                        If Not ProductSerialNumberInheritViewList Is Nothing Then
                            Dim ProductSerialNumberInheritList = (From d In ProductSerialNumberInheritViewList
                                                                  Select New ProductSerialNumberInherit(d)).ToList
                            listOfData.AddRange(ProductSerialNumberInheritList)
                        End If
                    ElseIf StoreProcedure = EnumSelectStoreProcedure.POSSales Then
                        ' POS sales return the guest and multi-payment sets directly after the
                        ' header and before the product data, eight sets in all including serial
                        ' numbers.
                        Dim result = DC.SPLoadPOSSalesMultiResult(NoOrUsername)

                        Dim resultModel = result.GetResult(Of POSSales).ToList
                        listOfData.AddRange(resultModel)

                        Dim resultModelCustomer = result.GetResult(Of POSSalesGuest).ToList
                        listOfData.AddRange(resultModelCustomer)

                        Dim resultModelPayment = result.GetResult(Of POSMultiPayment).ToList
                        listOfData.AddRange(resultModelPayment)

                        Dim Product = result.GetResult(Of Product).ToList
                        listOfData.AddRange(Product)

                        Dim ProductDetail = result.GetResult(Of ProductDetail).ToList
                        listOfData.AddRange(ProductDetail)

                        Dim ProductUnit = result.GetResult(Of ProductUnit).ToList
                        listOfData.AddRange(ProductUnit)

                        Dim posSalesDetail = result.GetResult(Of POSSalesDetail).ToList
                        listOfData.AddRange(posSalesDetail)

                        Dim ProductSerialNumberInheritViewList = result.GetResult(Of ProductSerialNumberInheritView).ToList
                        If Not ProductSerialNumberInheritViewList Is Nothing Then
                            Dim ProductSerialNumberInheritList = (From d In ProductSerialNumberInheritViewList
                                                                  Select New ProductSerialNumberInherit(d)).ToList
                            listOfData.AddRange(ProductSerialNumberInheritList)
                        End If
                    End If


                    ' This line is reached only if every procedure call and every read succeeded.
                    ' An exception skips it, so disposing the scope rolls back its transaction or,
                    ' when it joined an ambient one, dooms the outer transaction. A read-only call
                    ' that completes normally still has to complete, or it would doom an outer
                    ' scope.
                    Scope.Complete()
                End Using
                ' The context is disposed once the scope has closed, and the enclosing Using
                ' disposes it again on exit.
                DC.Dispose()
            End Using

            ' Every set was materialized with ToList, so the returned objects remain usable after
            ' the context and scope are gone. Because tracking was off, changing these objects has
            ' no effect on the database through this context.
            Return listOfData
        End Function

    End Class

End Namespace
