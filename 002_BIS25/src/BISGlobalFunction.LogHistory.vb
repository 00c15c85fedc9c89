' Opens, or brings back, a history view for a business record passed in as a plain object.
' DataLogHistory walks a long TypeOf chain to reduce the object to two keys: a reference number as
' text and an EnumSource value. It then searches the application's open LogHistoryTabPage forms
' for one that holds both keys. A match goes to SelectForm; otherwise a new LogHistoryTabPage is
' given the object and both keys, passed to ShowForm and then to SelectForm. SetStatusLoading runs
' first and SetStatusReady runs on each of the four exits, so the two must stay paired when a new
' exit is added.
Imports BISFramework.Component
Imports BISFramework.Controls
Imports BISFramework.Classes
Imports BISFramework.Query

Imports BISFramework.Utils

Partial Public Class BISGlobalFunction
    ''' <summary>
    ''' Takes any object, but only the types named in the chain below lead to a history view; any
    ''' other type, or Nothing, ends without opening anything. The method's effect is on the set of
    ''' open forms, since it returns no value.
    ''' </summary>
    Public Shared Sub DataLogHistory(obj As Object)
        ' Starts as an empty string, so an object whose type is missing from the chain keeps it
        ' empty and is turned away by the blank check after the chain.
        Dim rf_no As String = ""
        ' Assigned only inside a matching branch. When no branch matches it keeps its default
        ' value, but that value is never read because the blank-number check exits first.
        Dim rf_eso As BISFramework.Query.EnumSource

        ' Status is set to loading before any check, which is why even the early exits below must
        ' reset it before returning.
        SetStatusLoading()

        ' TypeOf on Nothing is False for every branch, so Nothing would also end at the blank
        ' check; testing it here returns at once instead of running the whole chain first.
        If obj Is Nothing Then
            SetStatusReady()
            Exit Sub
        ElseIf TypeOf obj Is ZENTAVIO.Adjustment Then
            ' One Adjustment type feeds two sources: IsPositive False maps to
            ' EnumSource.Adjustment, and True maps to EnumSource.AdjustmmentIn. Because the lookup
            ' compares the source as well as the number, the same AdjustmentNo opens a second view
            ' if IsPositive differs between two calls.
            With CType(obj, ZENTAVIO.Adjustment)
                rf_no = .AdjustmentNo

                If .IsPositive = False Then
                    rf_eso = EnumSource.Adjustment
                Else
                    rf_eso = EnumSource.AdjustmmentIn
                End If
            End With
        ElseIf TypeOf obj Is ZENTAVIO.AdvanceReport Then
            ' Most branches from here follow one pattern: cast the object, read the record's key,
            ' and pick its EnumSource value. Branches ending in ToString turn the key into text.
            ' For an integer key of 0 that gives "0", which is not blank, so a view still opens.
            ' TypeOf also matches derived types and only the first true test runs, so a new branch
            ' for a type derived from one already listed must go above its base type's branch.
            rf_no = CType(obj, ZENTAVIO.AdvanceReport).AdvanceReportNo.ToString
            rf_eso = EnumSource.AdvanceReport
        ElseIf TypeOf obj Is ZENTAVIO.ChangeSN Then
            rf_no = CType(obj, ZENTAVIO.ChangeSN).ChangeSNNo
            rf_eso = EnumSource.ChangeSN
        ElseIf TypeOf obj Is ZENTAVIO.Customer Then
            rf_no = CType(obj, ZENTAVIO.Customer).CustomerNo
            rf_eso = EnumSource.Customer
        ElseIf TypeOf obj Is ZENTAVIO.CustomerPayment Then
            rf_no = CType(obj, ZENTAVIO.CustomerPayment).CustomerPaymentNo
            rf_eso = EnumSource.CustomerPayment
        ElseIf TypeOf obj Is ZENTAVIO.DeliveryOrder Then
            rf_no = CType(obj, ZENTAVIO.DeliveryOrder).DeliveryOrderNo
            rf_eso = EnumSource.DeliveryOrder
        ElseIf TypeOf obj Is ZENTAVIO.FixedAsset Then
            rf_no = CType(obj, ZENTAVIO.FixedAsset).FixedAssetNo
            rf_eso = EnumSource.FixedAsset
        ElseIf TypeOf obj Is ZENTAVIO.Product Then
            ' Products are split by type. A ProductTypeNo equal to EnumProductType.Service gives
            ' EnumSource.ServiceItem, and any other value gives EnumSource.Product. If a product's
            ' type changes to Service between two calls, the second call is looked up under
            ' ServiceItem and opens a view separate from the first one.
            With CType(obj, ZENTAVIO.Product)
                rf_no = .ProductNo

                If .ProductTypeNo = EnumProductType.Service Then
                    rf_eso = EnumSource.ServiceItem
                Else
                    rf_eso = EnumSource.Product
                End If
            End With
        ElseIf TypeOf obj Is ZENTAVIO.ItemTransferIn Then
            ' ItemTransferIn and ItemTransferOut are separate types with separate sources.
            ' Adjustment is different: it picks its in or out source from IsPositive on a single
            ' type.
            rf_no = CType(obj, ZENTAVIO.ItemTransferIn).ItemTransferInNo
            rf_eso = EnumSource.ItemTransferIn
        ElseIf TypeOf obj Is ZENTAVIO.ItemTransferOut Then
            rf_no = CType(obj, ZENTAVIO.ItemTransferOut).ItemTransferOutNo
            rf_eso = EnumSource.ItemTransferOut
        ElseIf TypeOf obj Is ZENTAVIO.LotterySchedule Then
            ' LotterySchedule keeps its key in a property named No, as do CheckIn,
            ' SalesmanAttendence, SalesPriceSchedule and PurchasePriceSchedule. Each of these
            ' still gets its own EnumSource value, so equal No values from two of these types open
            ' separate views.
            rf_no = CType(obj, ZENTAVIO.LotterySchedule).No.ToString
            rf_eso = EnumSource.JadwalUndian
        ElseIf TypeOf obj Is ZENTAVIO.MaterialRelease Then
            rf_no = CType(obj, ZENTAVIO.MaterialRelease).MaterialReleaseNo
            rf_eso = EnumSource.MaterialRelease
        ElseIf TypeOf obj Is ZENTAVIO.MaterialResult Then
            rf_no = CType(obj, ZENTAVIO.MaterialResult).MaterialResultNo
            rf_eso = EnumSource.MaterialResult
        ElseIf TypeOf obj Is ZENTAVIO.OtherDeposit Then
            rf_no = CType(obj, ZENTAVIO.OtherDeposit).OtherDepositNo
            rf_eso = EnumSource.OtherDeposit
        ElseIf TypeOf obj Is ZENTAVIO.OtherPayment Then
            rf_no = CType(obj, ZENTAVIO.OtherPayment).OtherPaymentNo
            rf_eso = EnumSource.OtherPayment
        ElseIf TypeOf obj Is ZENTAVIO.POSSales Then
            ' POSSales converts its SalesNo with ToString, while Sales below reads SalesNo as
            ' text. Both end up in the same rf_no space, but each keeps its own source, so equal
            ' numbers from the two types open separate views.
            rf_no = CType(obj, ZENTAVIO.POSSales).SalesNo.ToString
            rf_eso = EnumSource.POSSales
        ElseIf TypeOf obj Is ZENTAVIO.Production Then
            rf_no = CType(obj, ZENTAVIO.Production).ProductionNo
            rf_eso = EnumSource.Production
        ElseIf TypeOf obj Is ZENTAVIO.Purchase Then
            rf_no = CType(obj, ZENTAVIO.Purchase).PurchaseNo
            rf_eso = EnumSource.Purchase
        ElseIf TypeOf obj Is ZENTAVIO.SupplierDownPayment Then
            rf_no = CType(obj, ZENTAVIO.SupplierDownPayment).SupplierDownPaymentNo
            rf_eso = EnumSource.SupplierDownPayment
        ElseIf TypeOf obj Is ZENTAVIO.PurchaseOrder Then
            rf_no = CType(obj, ZENTAVIO.PurchaseOrder).PurchaseOrderNo
            rf_eso = EnumSource.PurchaseOrder
        ElseIf TypeOf obj Is ZENTAVIO.PurchaseReturn Then
            rf_no = CType(obj, ZENTAVIO.PurchaseReturn).PurchaseReturnNo
            rf_eso = EnumSource.PurchaseReturn
        ElseIf TypeOf obj Is ZENTAVIO.Recurring Then
            rf_no = CType(obj, ZENTAVIO.Recurring).RecurringNo
            rf_eso = EnumSource.Recurring
        ElseIf TypeOf obj Is ZENTAVIO.ReceivedItem Then
            rf_no = CType(obj, ZENTAVIO.ReceivedItem).ReceiptNo
            rf_eso = EnumSource.ReceiveItem
        ElseIf TypeOf obj Is ZENTAVIO.Sales Then
            rf_no = CType(obj, ZENTAVIO.Sales).SalesNo
            rf_eso = EnumSource.Sales
        ElseIf TypeOf obj Is ZENTAVIO.CustomerDownPayment Then
            rf_no = CType(obj, ZENTAVIO.CustomerDownPayment).CustomerDownPaymentNo
            rf_eso = EnumSource.CustomerDownPayment
        ElseIf TypeOf obj Is ZENTAVIO.SalesOrder Then
            rf_no = CType(obj, ZENTAVIO.SalesOrder).SalesOrderNo
            rf_eso = EnumSource.SalesOrder
        ElseIf TypeOf obj Is ZENTAVIO.SalesQuotation Then
            rf_no = CType(obj, ZENTAVIO.SalesQuotation).SalesQuotationNo
            rf_eso = EnumSource.SalesQuotation
        ElseIf TypeOf obj Is ZENTAVIO.SalesReturn Then
            rf_no = CType(obj, ZENTAVIO.SalesReturn).SalesReturnNo
            rf_eso = EnumSource.SalesReturn
        ElseIf TypeOf obj Is ZENTAVIO.Service Then
            rf_no = CType(obj, ZENTAVIO.Service).ServiceNo
            rf_eso = EnumSource.Service
        ElseIf TypeOf obj Is ZENTAVIO.ServiceWorkOrder Then
            rf_no = CType(obj, ZENTAVIO.ServiceWorkOrder).ServiceWorkOrderNo
            rf_eso = EnumSource.ServiceWorkOrder
        ElseIf TypeOf obj Is ZENTAVIO.Shipping Then
            rf_no = CType(obj, ZENTAVIO.Shipping).ShippingNo
            rf_eso = EnumSource.Shipping
        ElseIf TypeOf obj Is ZENTAVIO.Supplier Then
            rf_no = CType(obj, ZENTAVIO.Supplier).SupplierNo
            rf_eso = EnumSource.Supplier
        ElseIf TypeOf obj Is ZENTAVIO.SupplierPayment Then
            rf_no = CType(obj, ZENTAVIO.SupplierPayment).SupplierPaymentNo
            rf_eso = EnumSource.SupplierPayment
        ElseIf TypeOf obj Is ZENTAVIO.TechnicianFieldReport Then
            rf_no = CType(obj, ZENTAVIO.TechnicianFieldReport).TechnicianFieldReportNo.ToString
            rf_eso = EnumSource.TechnicianFieldReport
        ElseIf TypeOf obj Is ZENTAVIO.Ticket Then
            rf_no = CType(obj, ZENTAVIO.Ticket).TicketNo
            rf_eso = EnumSource.Ticket
        ElseIf TypeOf obj Is ZENTAVIO.TicketReponse Then
            ' The type name and the source name differ here. A TicketReponse is keyed under
            ' EnumSource.TicketReply, so a search for a source named after the type will not find
            ' it.
            rf_no = CType(obj, ZENTAVIO.TicketReponse).TicketReplyNo.ToString
            rf_eso = EnumSource.TicketReply
        ElseIf TypeOf obj Is ZENTAVIO.JournalVoucher Then
            rf_no = CType(obj, ZENTAVIO.JournalVoucher).JournalVoucherNo.ToString
            rf_eso = EnumSource.JournalVoucher
        ElseIf TypeOf obj Is ZENTAVIO.CheckIn Then
            rf_no = CType(obj, ZENTAVIO.CheckIn).No.ToString
            ' CheckIn is another branch whose EnumSource member, Absensi, does not share the
            ' type's name; LotteryWinner and Lottery below map to PemenangUndian and Undian the
            ' same way.
            rf_eso = EnumSource.Absensi
        ElseIf TypeOf obj Is ZENTAVIO.LotteryWinner Then
            rf_no = CType(obj, ZENTAVIO.LotteryWinner).LotteryWinnerNo.ToString
            rf_eso = EnumSource.PemenangUndian
        ElseIf TypeOf obj Is ZENTAVIO.Lottery Then
            rf_no = CType(obj, ZENTAVIO.Lottery).LotteryNo.ToString
            rf_eso = EnumSource.Undian
        ElseIf TypeOf obj Is ZENTAVIO.TableReservation Then
            rf_no = CType(obj, ZENTAVIO.TableReservation).TableReservationNo.ToString
            rf_eso = EnumSource.TableReservation
        ElseIf TypeOf obj Is ZENTAVIO.SalesmanAttendence Then
            rf_no = CType(obj, ZENTAVIO.SalesmanAttendence).No.ToString
            rf_eso = EnumSource.SalesmanAttendence
        ElseIf TypeOf obj Is ZENTAVIO.Queue Then
            rf_no = CType(obj, ZENTAVIO.Queue).QueueNo.ToString
            rf_eso = EnumSource.Queue
        ElseIf TypeOf obj Is ZENTAVIO.RejectReason Then
            rf_no = CType(obj, ZENTAVIO.RejectReason).RejectReasonNo.ToString
            rf_eso = EnumSource.RejectReason
        ElseIf TypeOf obj Is ZENTAVIO.QueueCurrent Then
            ' QueueCurrent reads CurrentQueueNo and maps to EnumSource.CurrentQueue. This keeps it
            ' apart from Queue above even when the two numbers are equal.
            rf_no = CType(obj, ZENTAVIO.QueueCurrent).CurrentQueueNo.ToString
            rf_eso = EnumSource.CurrentQueue
        ElseIf TypeOf obj Is ZENTAVIO.Salesman Then
            rf_no = CType(obj, ZENTAVIO.Salesman).SalesmanNo
            rf_eso = EnumSource.Salesman
        ElseIf TypeOf obj Is ZENTAVIO.Attribute Then
            rf_no = CType(obj, ZENTAVIO.Attribute).AttributeNo.ToString
            rf_eso = EnumSource.Attribute
        ElseIf TypeOf obj Is ZENTAVIO.FixedAssetType Then
            rf_no = CType(obj, ZENTAVIO.FixedAssetType).FixedAssetTypeNo.ToString
            rf_eso = EnumSource.FixedAssetType
        ElseIf TypeOf obj Is ZENTAVIO.Budget Then
            rf_no = CType(obj, ZENTAVIO.Budget).BudgetNo
            rf_eso = EnumSource.Budget
        ElseIf TypeOf obj Is ZENTAVIO.Collector Then
            rf_no = CType(obj, ZENTAVIO.Collector).CollectorNo
            rf_eso = EnumSource.Collector
        ElseIf TypeOf obj Is ZENTAVIO.HistoryPoint Then
            rf_no = CType(obj, ZENTAVIO.HistoryPoint).HistoryPointNo.ToString
            rf_eso = EnumSource.HistoryPoint
        ElseIf TypeOf obj Is ZENTAVIO.SalesTeam Then
            rf_no = CType(obj, ZENTAVIO.SalesTeam).SalesTeamNo.ToString
            rf_eso = EnumSource.SalesTeam
        ElseIf TypeOf obj Is ZENTAVIO.Warehouse Then
            rf_no = CType(obj, ZENTAVIO.Warehouse).WarehouseNo
            rf_eso = EnumSource.Warehouse
        ElseIf TypeOf obj Is ZENTAVIO.Tax Then
            rf_no = CType(obj, ZENTAVIO.Tax).TaxNo.ToString
            rf_eso = EnumSource.Tax
        ElseIf TypeOf obj Is ZENTAVIO.Term Then
            rf_no = CType(obj, ZENTAVIO.Term).TermNo.ToString
            rf_eso = EnumSource.Term
        ElseIf TypeOf obj Is ZENTAVIO.Shipment Then
            rf_no = CType(obj, ZENTAVIO.Shipment).ShipmentNo.ToString
            rf_eso = EnumSource.Shipment
        ElseIf TypeOf obj Is ZENTAVIO.CustomerType Then
            rf_no = CType(obj, ZENTAVIO.CustomerType).CustomerTypeNo.ToString
            rf_eso = EnumSource.CustomerType
        ElseIf TypeOf obj Is ZENTAVIO.TransactionPointType Then
            rf_no = CType(obj, ZENTAVIO.TransactionPointType).TransactionPointTypeNo.ToString
            rf_eso = EnumSource.TransactionPointType
        ElseIf TypeOf obj Is ZENTAVIO.PaymentMethod Then
            rf_no = CType(obj, ZENTAVIO.PaymentMethod).PaymentMethodNo.ToString
            rf_eso = EnumSource.PaymentMethod
        ElseIf TypeOf obj Is ZENTAVIO.SupplierType Then
            rf_no = CType(obj, ZENTAVIO.SupplierType).SupplierTypeNo.ToString
            rf_eso = EnumSource.SupplierType
        ElseIf TypeOf obj Is ZENTAVIO.ProspectiveCustomer Then
            rf_no = CType(obj, ZENTAVIO.ProspectiveCustomer).ProspectiveCustomerNo.ToString
            rf_eso = EnumSource.ProspectiveCustomer
        ElseIf TypeOf obj Is ZENTAVIO.Contact Then
            rf_no = CType(obj, ZENTAVIO.Contact).ContactNo.ToString
            rf_eso = EnumSource.Contact
        ElseIf TypeOf obj Is ZENTAVIO.Group Then
            rf_no = CType(obj, ZENTAVIO.Group).GroupNo.ToString
            rf_eso = EnumSource.Group
        ElseIf TypeOf obj Is ZENTAVIO.CostCenter Then
            rf_no = CType(obj, ZENTAVIO.CostCenter).CostCenterNo.ToString
            rf_eso = EnumSource.CostCenter
        ElseIf TypeOf obj Is ZENTAVIO.Currency Then
            rf_no = CType(obj, ZENTAVIO.Currency).CurrencyNo.ToString
            rf_eso = EnumSource.Currency
        ElseIf TypeOf obj Is ZENTAVIO.TicketDepartment Then
            rf_no = CType(obj, ZENTAVIO.TicketDepartment).TicketDepartmentNo.ToString
            rf_eso = EnumSource.TicketDepartment
        ElseIf TypeOf obj Is ZENTAVIO.VoucherType Then
            rf_no = CType(obj, ZENTAVIO.VoucherType).VoucherTypeNo.ToString
            rf_eso = EnumSource.VoucherType
        ElseIf TypeOf obj Is ZENTAVIO.TicketCategory Then
            rf_no = CType(obj, ZENTAVIO.TicketCategory).TicketCategoryNo.ToString
            rf_eso = EnumSource.TicketCategory
        ElseIf TypeOf obj Is ZENTAVIO.Category Then
            rf_no = CType(obj, ZENTAVIO.Category).CategoryNo.ToString
            rf_eso = EnumSource.Category
        ElseIf TypeOf obj Is ZENTAVIO.ConvertionCost Then
            rf_no = CType(obj, ZENTAVIO.ConvertionCost).ConvertionCostNo.ToString
            rf_eso = EnumSource.ConvertionCost
        ElseIf TypeOf obj Is ZENTAVIO.ProductionDepartment Then
            rf_no = CType(obj, ZENTAVIO.ProductionDepartment).ProductionDepartmentNo.ToString
            rf_eso = EnumSource.ProductionDepartment
        ElseIf TypeOf obj Is ZENTAVIO.WorkOrder Then
            rf_no = CType(obj, ZENTAVIO.WorkOrder).WorkOrderNo
            rf_eso = EnumSource.WorkOrder
        ElseIf TypeOf obj Is ZENTAVIO.BillOfMaterial Then
            rf_no = CType(obj, ZENTAVIO.BillOfMaterial).BillOfMaterialNo
            rf_eso = EnumSource.BillOfMaterial
        ElseIf TypeOf obj Is ZENTAVIO.SalesPriceSchedule Then
            rf_no = CType(obj, ZENTAVIO.SalesPriceSchedule).No.ToString
            rf_eso = EnumSource.SalesPriceSchedule
        ElseIf TypeOf obj Is ZENTAVIO.PurchasePriceSchedule Then
            rf_no = CType(obj, ZENTAVIO.PurchasePriceSchedule).No.ToString
            rf_eso = EnumSource.PurchasePriceSchedule
        ElseIf TypeOf obj Is ZENTAVIO.Account Then
            rf_no = CType(obj, ZENTAVIO.Account).AccountNo
            rf_eso = EnumSource.Account
        ElseIf TypeOf obj Is ZENTAVIO.Shippings2 Then
            ' Shippings2 reads a property with the same name, ShippingNo, as Shipping but is keyed
            ' under EnumSource.Shippings2, so the two types never share a view. Receiving and
            ' Receivings2 below pair up the same way.
            rf_no = CType(obj, ZENTAVIO.Shippings2).ShippingNo
            rf_eso = EnumSource.Shippings2
        ElseIf TypeOf obj Is ZENTAVIO.Receiving Then
            rf_no = CType(obj, ZENTAVIO.Receiving).ReceivingNo
            rf_eso = EnumSource.Receiving
        ElseIf TypeOf obj Is ZENTAVIO.Receivings2 Then
            rf_no = CType(obj, ZENTAVIO.Receivings2).ReceivingNo
            rf_eso = EnumSource.Receivings2
        ElseIf TypeOf obj Is ZENTAVIO.WarehouseTransfer Then
            rf_no = CType(obj, ZENTAVIO.WarehouseTransfer).WarehouseTransferNo
            rf_eso = EnumSource.WarehouseTransfer
        ElseIf TypeOf obj Is ZENTAVIO.Voucher Then
            rf_no = CType(obj, ZENTAVIO.Voucher).VoucherNo.ToString
            rf_eso = EnumSource.Voucher
        ElseIf TypeOf obj Is ZENTAVIO.Printer Then
            rf_no = CType(obj, ZENTAVIO.Printer).PrinterNo.ToString
            rf_eso = EnumSource.Printer
        ElseIf TypeOf obj Is ZENTAVIO.Prize Then
            rf_no = CType(obj, ZENTAVIO.Prize).PrizeNo.ToString
            rf_eso = EnumSource.Prize
        ElseIf TypeOf obj Is ZENTAVIO.SalesVoucher Then
            rf_no = CType(obj, ZENTAVIO.SalesVoucher).SalesVoucherNo
            rf_eso = EnumSource.SalesVoucher
        ElseIf TypeOf obj Is ZENTAVIO.User Then
            ' User is keyed by UserName instead of a numbered property, and the text is taken as
            ' it is. An empty user name therefore falls to the blank check below, and no view
            ' opens.
            rf_no = CType(obj, ZENTAVIO.User).UserName
            rf_eso = EnumSource.User
        ElseIf TypeOf obj Is ZENTAVIO.Role Then
            rf_no = CType(obj, ZENTAVIO.Role).RoleNo.ToString
            rf_eso = EnumSource.Role
        ElseIf TypeOf obj Is ZENTAVIO.ProductSerialNumber Then
            rf_no = CType(obj, ZENTAVIO.ProductSerialNumber).ProductSerialNumberNo
            rf_eso = EnumSource.ProductSerialNumber
        ElseIf TypeOf obj Is ZENTAVIO.PurchaseRequisition Then
            rf_no = CType(obj, ZENTAVIO.PurchaseRequisition).PurchaseRequisitionNo
            rf_eso = EnumSource.PurchaseRequisition
        ElseIf TypeOf obj Is ZENTAVIO.RoomReservation Then
            rf_no = CType(obj, ZENTAVIO.RoomReservation).RoomReservationNo.ToString
            rf_eso = EnumSource.RoomReservation
        ElseIf TypeOf obj Is ZENTAVIO.Promo Then
            rf_no = CType(obj, ZENTAVIO.Promo).PromoNo.ToString
            rf_eso = EnumSource.Promo
        ElseIf TypeOf obj Is ZENTAVIO.Room Then
            rf_no = CType(obj, ZENTAVIO.Room).RoomNo.ToString
            rf_eso = EnumSource.Room
        ElseIf TypeOf obj Is ZENTAVIO.Loker Then
            rf_no = CType(obj, ZENTAVIO.Loker).LokerNo.ToString
            rf_eso = EnumSource.Loker
        ElseIf TypeOf obj Is ZENTAVIO.Feedback Then
            rf_no = CType(obj, ZENTAVIO.Feedback).FeedbackNo.ToString
            rf_eso = EnumSource.Feedback
        ElseIf TypeOf obj Is ZENTAVIO.Area Then
            rf_no = CType(obj, ZENTAVIO.Area).AreaNo.ToString
            rf_eso = EnumSource.Area
        ElseIf TypeOf obj Is ZENTAVIO.Template Then
            ' Template is keyed by TemplateID rather than a No-style property, and is turned into
            ' text like the other numbered branches.
            rf_no = CType(obj, ZENTAVIO.Template).TemplateID.ToString
            rf_eso = EnumSource.Template
        ElseIf TypeOf obj Is ZENTAVIO.Region Then
            rf_no = CType(obj, ZENTAVIO.Region).RegionNo.ToString
            rf_eso = EnumSource.Region
        ElseIf TypeOf obj Is ZENTAVIO.Branch Then
            rf_no = CType(obj, ZENTAVIO.Branch).BranchNo.ToString
            rf_eso = EnumSource.Branch
        ElseIf TypeOf obj Is ZENTAVIO.Country Then
            rf_no = CType(obj, ZENTAVIO.Country).CountryNo.ToString
            rf_eso = EnumSource.Country
        ElseIf TypeOf obj Is ZENTAVIO.Province Then
            rf_no = CType(obj, ZENTAVIO.Province).ProvinceNo.ToString
            rf_eso = EnumSource.Province
        ElseIf TypeOf obj Is ZENTAVIO.City Then
            rf_no = CType(obj, ZENTAVIO.City).CityNo.ToString
            rf_eso = EnumSource.City
        ElseIf TypeOf obj Is ZENTAVIO.QueueDepartment Then
            rf_no = CType(obj, ZENTAVIO.QueueDepartment).QueueDepartmentNo.ToString
            rf_eso = EnumSource.QueueDepartment
        ElseIf TypeOf obj Is ZENTAVIO.RoomStatus Then
            rf_no = CType(obj, ZENTAVIO.RoomStatus).RoomStatusNo.ToString
            rf_eso = EnumSource.RoomStatus
        ElseIf TypeOf obj Is ZENTAVIO.LokerStatus Then
            rf_no = CType(obj, ZENTAVIO.LokerStatus).LokerStatusNo.ToString
            rf_eso = EnumSource.LokerStatus
        ElseIf TypeOf obj Is ZENTAVIO.TherapystStatus Then
            rf_no = CType(obj, ZENTAVIO.TherapystStatus).TherapystStatusNo.ToString
            rf_eso = EnumSource.TherapystStatus
        ElseIf TypeOf obj Is ZENTAVIO.TableStatus Then
            rf_no = CType(obj, ZENTAVIO.TableStatus).TableStatusNo.ToString
            rf_eso = EnumSource.TableStatus
        ElseIf TypeOf obj Is ZENTAVIO.Technician Then
            rf_no = CType(obj, ZENTAVIO.Technician).TechnicianNo
            rf_eso = EnumSource.Technician
        ElseIf TypeOf obj Is ZENTAVIO.TechnicianType Then
            rf_no = CType(obj, ZENTAVIO.TechnicianType).TechnicianTypeNo.ToString
            rf_eso = EnumSource.TechnicianType
        ElseIf TypeOf obj Is ZENTAVIO.Brand Then
            rf_no = CType(obj, ZENTAVIO.Brand).BrandNo.ToString
            rf_eso = EnumSource.Brand
        ElseIf TypeOf obj Is ZENTAVIO.POSRequestInfo Then
            rf_no = CType(obj, ZENTAVIO.POSRequestInfo).POSRequestInfoNo.ToString
            rf_eso = EnumSource.POSRequestInfo
        ElseIf TypeOf obj Is ZENTAVIO.ServiceHistory Then
            rf_no = CType(obj, ZENTAVIO.ServiceHistory).ServiceHistoryNo.ToString
            rf_eso = EnumSource.ServiceHistory
        ElseIf TypeOf obj Is ZENTAVIO.Therapyst Then
            rf_no = CType(obj, ZENTAVIO.Therapyst).TherapystNo.ToString
            rf_eso = EnumSource.Therapyst
        ElseIf TypeOf obj Is ZENTAVIO.Table Then
            rf_no = CType(obj, ZENTAVIO.Table).TableNo.ToString
            rf_eso = EnumSource.Table
        ElseIf TypeOf obj Is ZENTAVIO.News Then
            rf_no = CType(obj, ZENTAVIO.News).NewsNo.ToString
            rf_eso = EnumSource.News
        ElseIf TypeOf obj Is ZENTAVIO.JournalTemplate Then
            rf_no = CType(obj, ZENTAVIO.JournalTemplate).JournalTemplateNo.ToString
            rf_eso = EnumSource.JournalTemplate
        ElseIf TypeOf obj Is ZENTAVIO.EFaktur Then
            ' EFaktur takes its number from SPTNo, the same property the SPT branch reads. Since
            ' the match below also checks the source type, an EFaktur and an SPT with equal SPTNo
            ' keep separate history views.
            rf_no = CType(obj, ZENTAVIO.EFaktur).SPTNo
            rf_eso = EnumSource.EFaktur
        ElseIf TypeOf obj Is ZENTAVIO.SPT Then
            rf_no = CType(obj, ZENTAVIO.SPT).SPTNo
            rf_eso = EnumSource.SPT
        ElseIf TypeOf obj Is ZENTAVIO.JobType Then
            rf_no = CType(obj, ZENTAVIO.JobType).JobTypeNo.ToString
            rf_eso = EnumSource.JobType
        End If

        ' Every branch reaches this check, and so does an object of an unlisted type. Trim makes a
        ' number made only of spaces count as blank, so "   " exits here just like "". A record
        ' without a usable number never gets a view.
        If rf_no.Trim = "" Then
            SetStatusReady()
            Exit Sub
        End If

        ' Matching is by number text and source type together. A Tax with TaxNo 7 and a Term with
        ' TermNo 7 both give "7", but their sources differ, so each gets its own history view.
        Dim qForm = From a As LogHistoryTabPage In My.Application.OpenForms.OfType(Of LogHistoryTabPage)() Where a.RefNo = rf_no AndAlso a.SourceTypes = rf_eso

        ' qForm is a deferred query over the forms open right now, so Count and ToList each run
        ' it. If more than one open view holds the same pair, only the first in OpenForms order is
        ' selected.
        If qForm.Count > 0 Then
            Dim frmObj As LogHistoryTabPage = qForm.ToList.Item(0)

            SelectForm(frmObj)
            ' Jumping to End_Block skips creating a second view but still reaches the status
            ' reset. This keeps the loading and ready calls paired on the reuse path.
            GoTo End_Block
        End If


        ' A new view is created only when no open history view has this number and source type.
        Dim frm As New LogHistoryTabPage
        ' RefObject keeps the object passed in. RefNo and SourceTypes are the two values the
        ' OpenForms query compares on later calls; if they were left unset, the next call for the
        ' same record would find no match and open a duplicate view.
        frm.RefObject = obj
        frm.RefNo = rf_no
        frm.SourceTypes = rf_eso
        ' ShowForm gets Nothing as its second argument. SelectForm is then called just as on the
        ' reuse path, so both paths end the same way before the status reset.
        ShowForm(frm, Nothing)

        SelectForm(frm)
' Shared landing point for the reuse path and the new-view path. The null and blank exits reset
' status on their own and never reach this label.
End_Block:
        SetStatusReady()
    End Sub
End Class
