' Looks up one user-log entry by its log number and, if that entry holds an OldObject, hands the
' whole entry to the ShowView routine chosen by its SourceNo. Control runs in one pass:
' SQL.SelectTable fetches the matching rows, only the first row is kept, two Nothing checks gate
' the dispatch, and a single ElseIf chain compares SourceNo against EnumSource members until one
' matches. The method is Shared and keeps no state between calls, so callers need no setup beyond
' having the log number. A missing row, a missing OldObject or a SourceNo with no branch all end
' the call quietly without opening anything or reporting back.
Imports ZENTAVIO.AlriVio
Imports IxroRel.CRUDUtil
Imports IxroRel.AdoNetOOP
Imports IxroRel.ValidationUtil
Imports DevExpress.XtraPivotGrid
Imports BIS.ViewModel
Imports IxroRel
Imports GarvaRia


Partial Public Class BISGlobalFunction

    ''' <summary>
    ''' Entry point for viewing a logged record. UserLogDataNo is matched against the
    ''' DbColumns.LogNo column, so it must be a log number, not the number of the source document.
    ''' Nothing is returned; the only visible result comes from whichever ShowView routine is
    ''' called. No exception handling is done here, so a failure in the query or in the chosen
    ''' routine reaches the caller unchanged.
    ''' </summary>
    Public Shared Sub ShowOldObject(ByVal UserLogDataNo As Long)
        ' Holds every row the query returns for the requested log number; only its first element
        ' is ever read.
        Dim lsTemp As List(Of ZENTAVIO.UserLog)
        ' Starts as Nothing so that the checks below see "no entry" whenever the query yields no
        ' usable row.
        Dim o As ZENTAVIO.UserLog = Nothing

        ' Filters the UserLog table on the log-number column. The result may be Nothing or an
        ' empty list, and the next condition treats both the same way.
        lsTemp = SQL.SelectTable(Of ZENTAVIO.UserLog)(DbColumns.LogNo, UserLogDataNo, "")
        ' AndAlso short-circuits, so Count is read only when the list exists. A Nothing list or a
        ' list with zero rows both leave o as Nothing and skip all dispatch.
        If Not lsTemp Is Nothing AndAlso lsTemp.Count > 0 Then
            ' If the same log number matched more than one row, for example two rows, only
            ' lsTemp(0) is used and the second row is ignored; the result then depends on the
            ' order the query returns rows.
            o = lsTemp(0)
        Else
            o = Nothing
        End If

        ' Guards every later member access on o, so a log number that matched nothing never raises
        ' a null reference here.
        If Not o Is Nothing Then
            ' An entry without an OldObject opens nothing, even when its SourceNo has a branch
            ' below. When it does have one, the routines receive the whole log entry, not the
            ' OldObject alone, so each of them can use SourceNo and the other log fields as well.
            If Not o.OldObject Is Nothing Then
                ' Branches are tested top to bottom and the first equal comparison wins; if two
                ' EnumSource members ever shared one value, only the earlier branch in this chain
                ' would ever run for it.
                If o.SourceNo = EnumSource.Sales Then
                    Call ShowViewSalesForm(o)
                ElseIf o.SourceNo = EnumSource.AdjPlus OrElse o.SourceNo = EnumSource.AdjMin Then
                    Call ShowViewAdjusmentForm(o)
                ElseIf o.SourceNo = EnumSource.Purchase Then
                    Call ShowViewPurchaseForm(o)
                ElseIf o.SourceNo = EnumSource.PurchaseReturn Then
                    Call ShowViewPurchaseReturnForm(o)
                ElseIf o.SourceNo = EnumSource.SalesReturn Then
                    Call ShowViewSalesReturnForm(o)
                ElseIf o.SourceNo = EnumSource.JournalVoucher Then
                    Call ShowViewJournalVoucherForm(o)
                ElseIf o.SourceNo = EnumSource.OtherPayment Then
                    Call ShowViewOtherPaymentForm(o)
                ElseIf o.SourceNo = EnumSource.OtherDeposit Then
                    Call ShowViewOtherDepositForm(o)
                ElseIf o.SourceNo = EnumSource.SupplierPayment Then
                    ' The routine names in this chain are called exactly as spelled, such as
                    ' ShowViewSupplierPaymnetForm here and ShowViewCustomerPaymnetForm below, so
                    ' renaming one of them means changing the call in this chain as well.
                    Call ShowViewSupplierPaymnetForm(o)
                ElseIf o.SourceNo = EnumSource.CustomerPayment Then
                    Call ShowViewCustomerPaymnetForm(o)
                ElseIf o.SourceNo = EnumSource.RI Then
                    Call ShowViewReceivedItemForm(o)
                ElseIf o.SourceNo = EnumSource.PurchaseDP Then
                    Call ShowViewSupplierDPForm(o)
                ElseIf o.SourceNo = EnumSource.SalesDP Then
                    Call ShowViewCustomerDPForm(o)
                ElseIf o.SourceNo = EnumSource.DeliveryOrder Then
                    Call ShowViewDeliveryOrderForm(o)
                ElseIf o.SourceNo = EnumSource.FA Then
                    ' From here on the chain also covers master data such as customers,
                    ' warehouses, taxes and users, besides transactions, so the one dispatch
                    ' serves every logged kind of record.
                    Call ShowViewFixedAssetForm(o)
                ElseIf o.SourceNo = EnumSource.Recurring Then
                    Call ShowViewRecurringForm(o)
                ElseIf o.SourceNo = EnumSource.ItemTransferIn Then
                    Call ShowViewItemTransferInForm(o)
                ElseIf o.SourceNo = EnumSource.ItemTransferOut Then
                    Call ShowViewItemTransferOutForm(o)
                ElseIf o.SourceNo = EnumSource.Production Then
                    Call ShowViewProductionForm(o)
                ElseIf o.SourceNo = EnumSource.MaterialRelease Then
                    Call ShowViewMaterialReleaseForm(o)
                ElseIf o.SourceNo = EnumSource.MaterialResult Then
                    Call ShowViewMaterialResultForm(o)
                ElseIf o.SourceNo = EnumSource.LotterySchedule Then
                    Call ShowViewLotteryScheduleForm(o)
                ElseIf o.SourceNo = EnumSource.Ticket Then
                    Call ShowViewTicketForm(o)
                ElseIf o.SourceNo = EnumSource.SalesQuotation Then
                    Call ShowViewSalesQuotationForm(o)
                ElseIf o.SourceNo = EnumSource.SalesOrder Then
                    Call ShowViewSalesOrderForm(o)
                ElseIf o.SourceNo = EnumSource.Shipping Then
                    Call ShowViewShippingForm(o)
                ElseIf o.SourceNo = EnumSource.ServiceWorkOrder Then
                    Call ShowViewServiceWorkOrderForm(o)
                ElseIf o.SourceNo = EnumSource.TechnicianFieldReport Then
                    Call ShowViewTechnicianFieldReportForm(o)
                ElseIf o.SourceNo = EnumSource.PurchaseOrder Then
                    Call ShowViewPurchaseOrderForm(o)
                ElseIf o.SourceNo = EnumSource.POSSales Then
                    Call ShowViewPOSSalesForm(o)
                ElseIf o.SourceNo = EnumSource.Supplier Then
                    Call ShowViewSupplierForm(o)
                ElseIf o.SourceNo = EnumSource.Customer Then
                    Call ShowViewCustomerForm(o)
                ElseIf o.SourceNo = EnumSource.Services Then
                    Call ShowViewServiceForm(o)
                ElseIf o.SourceNo = EnumSource.AdvanceReport Then
                    Call ShowViewAdvanceReportForm(o)
                ElseIf o.SourceNo = EnumSource.ChangeSN Then
                    Call ShowViewChangeSNForm(o)
                ElseIf o.SourceNo = EnumSource.TableReservation Then
                    Call ShowViewTableReservationForm(o)
                ElseIf o.SourceNo = EnumSource.SalesmanAttendence Then
                    Call ShowViewSalesmanAttendenceForm(o)
                ElseIf o.SourceNo = EnumSource.Queue Then
                ElseIf o.SourceNo = EnumSource.RejectReason Then
                    Call ShowViewRejectReasonForm(o)
                ElseIf o.SourceNo = EnumSource.CurrentQueue Then
                ElseIf o.SourceNo = EnumSource.Salesman Then
                    Call ShowViewSalesmanForm(o)
                ElseIf o.SourceNo = EnumSource.Attribute Then
                    Call ShowViewAttributeForm(o)
                ElseIf o.SourceNo = EnumSource.AssetType Then
                    ' The routine is not always named after the enum member: AssetType entries go
                    ' to ShowViewFixedAssetTypeForm, and further down HistoryPoint goes to
                    ' ShowViewPointForm.
                    Call ShowViewFixedAssetTypeForm(o)
                ElseIf o.SourceNo = EnumSource.Budget Then
                    Call ShowViewBudgetForm(o)
                ElseIf o.SourceNo = EnumSource.Collector Then
                    Call ShowViewCollectorForm(o)
                ElseIf o.SourceNo = EnumSource.HistoryPoint Then
                    Call ShowViewPointForm(o)
                ElseIf o.SourceNo = EnumSource.SalesTeam Then
                    Call ShowViewSalesTeamForm(o)
                ElseIf o.SourceNo = EnumSource.Warehouse Then
                    Call ShowViewWareHouseForm(o)
                ElseIf o.SourceNo = EnumSource.Tax Then
                    Call ShowViewTaxForm(o)
                ElseIf o.SourceNo = EnumSource.Term Then
                    Call ShowViewTermForm(o)
                ElseIf o.SourceNo = EnumSource.Shipment Then
                    Call ShowViewShipmentForm(o)
                ElseIf o.SourceNo = EnumSource.CustomerType Then
                    Call ShowViewCustomerTypeForm(o)
                ElseIf o.SourceNo = EnumSource.TransactionPointType Then
                    Call ShowViewTransactionPointTypeForm(o)
                ElseIf o.SourceNo = EnumSource.PaymentMethode Then
                    Call ShowViewPaymentMethodeForm(o)
                ElseIf o.SourceNo = EnumSource.SupplierType Then
                    Call ShowViewSupplierTypeForm(o)
                ElseIf o.SourceNo = EnumSource.ProspectiveCustomer Then
                    Call ShowViewProspectiveCustomerForm(o)
                ElseIf o.SourceNo = EnumSource.Contact Then
                    Call ShowViewContactForm(o)
                ElseIf o.SourceNo = EnumSource.Group Then
                    Call ShowViewGroupForm(o)
                ElseIf o.SourceNo = EnumSource.CostCenter Then
                    Call ShowViewCostCenterForm(o)
                ElseIf o.SourceNo = EnumSource.Currency Then
                    Call ShowViewCurrencyForm(o)
                ElseIf o.SourceNo = EnumSource.TicketDepartment Then
                    Call ShowViewTicketDepartmentform(o)
                ElseIf o.SourceNo = EnumSource.VoucherType Then
                    Call ShowViewVoucherTypeform(o)
                ElseIf o.SourceNo = EnumSource.TicketCategory Then
                    Call ShowViewTicketCategoryform(o)
                ElseIf o.SourceNo = EnumSource.Category Then
                    Call ShowViewCategoryform(o)
                ElseIf o.SourceNo = EnumSource.ConvertionCost Then
                    Call ShowViewConvertionCostform(o)
                ElseIf o.SourceNo = EnumSource.ProductionDepartment Then
                    Call ShowViewProductionDepartmentform(o)
                ElseIf o.SourceNo = EnumSource.WorkOrder Then
                    Call ShowViewWorkOrderForm(o)
                ElseIf o.SourceNo = EnumSource.BillOfMaterial Then
                    Call ShowViewBillOfMaterialform(o)
                ElseIf o.SourceNo = EnumSource.Product Then
                    Call ShowViewProductform(o)
                ElseIf o.SourceNo = EnumSource.Account Then
                    Call ShowViewAccountform(o)
                ElseIf o.SourceNo = EnumSource.Shipping2 Then
                    ' Shipping2 is a separate EnumSource member with its own routine,
                    ' ShowViewShippingForm2, and is never handled by the Shipping branch;
                    ' Receiving and Receiving2 below are split the same way.
                    Call ShowViewShippingForm2(o)
                ElseIf o.SourceNo = EnumSource.Receiving Then
                    Call ShowViewReceivingform(o)
                ElseIf o.SourceNo = EnumSource.Receiving2 Then
                    Call ShowViewReceivingForm2(o)
                ElseIf o.SourceNo = EnumSource.WareHouseTransfer Then
                    Call ShowViewWareHouseTransferform(o)
                ElseIf o.SourceNo = EnumSource.POSVoucher Then
                    Call ShowViewPOSVoucherform(o)
                ElseIf o.SourceNo = EnumSource.Printer Then
                    Call ShowViewPrinterform(o)
                ElseIf o.SourceNo = EnumSource.Prize Then
                    Call ShowViewPrizeform(o)
                ElseIf o.SourceNo = EnumSource.SalesVoucher Then
                    Call ShowViewSalesVoucherform(o)
                ElseIf o.SourceNo = EnumSource.User Then
                    Call ShowViewUserform(o)
                ElseIf o.SourceNo = EnumSource.Role Then
                    Call ShowViewRoleForm(o)
                ElseIf o.SourceNo = EnumSource.ProductSerialNumber Then
                    Call ShowViewProductSerialNumberForm(o)
                ElseIf o.SourceNo = EnumSource.PurchaseRequisition Then
                    Call ShowViewPurchaseRequisitionForm(o)
                ElseIf o.SourceNo = EnumSource.RoomReservation Then
                    Call ShowViewRoomReservationForm(o)
                ElseIf o.SourceNo = EnumSource.Promo Then
                    Call ShowViewPromoForm(o)
                ElseIf o.SourceNo = EnumSource.Room Then
                    Call ShowViewRoomForm(o)
                ElseIf o.SourceNo = EnumSource.Loker Then
                    Call ShowViewLokerForm(o)
                ElseIf o.SourceNo = EnumSource.FeedBack Then
                    Call ShowViewFeedbackForm(o)
                ElseIf o.SourceNo = EnumSource.Area Then
                    Call ShowViewAreaForm(o)
                ElseIf o.SourceNo = EnumSource.Template Then
                    Call ShowViewTemplateForm(o)
                ElseIf o.SourceNo = EnumSource.Region Then
                    Call ShowViewRegionForm(o)
                ElseIf o.SourceNo = EnumSource.Branch Then
                    Call ShowViewBranchForm(o)
                ElseIf o.SourceNo = EnumSource.Country Then
                    Call ShowViewCountryForm(o)
                ElseIf o.SourceNo = EnumSource.Province Then
                    Call ShowViewProvinceForm(o)
                ElseIf o.SourceNo = EnumSource.City Then
                    Call ShowViewCityForm(o)
                ElseIf o.SourceNo = EnumSource.QueueDepartment Then
                    Call ShowViewQueueDepartmentForm(o)
                ElseIf o.SourceNo = EnumSource.RoomStatus Then
                    Call ShowViewRoomStatusForm(o)
                ElseIf o.SourceNo = EnumSource.LockerStatus Then
                    Call ShowViewLockerStatusForm(o)
                ElseIf o.SourceNo = EnumSource.TherapystStatus Then
                    Call ShowViewTherapystStatusForm(o)
                ElseIf o.SourceNo = EnumSource.TableStatus Then
                    Call ShowViewTableStatusForm(o)
                ElseIf o.SourceNo = EnumSource.Technician Then
                    Call ShowViewTechnicianForm(o)
                ElseIf o.SourceNo = EnumSource.TechnicianType Then
                    Call ShowViewTechnicianTypeForm(o)
                ElseIf o.SourceNo = EnumSource.Brand Then
                    Call ShowViewBrandForm(o)
                ElseIf o.SourceNo = EnumSource.POSRequestInfo Then
                    Call ShowViewPOSRequestInfoForm(o)
                ElseIf o.SourceNo = EnumSource.ServiceHistory Then
                    Call ShowViewServiceHistoryForm(o)
                ElseIf o.SourceNo = EnumSource.Therapyst Then
                    Call ShowViewTherapystForm(o)
                ElseIf o.SourceNo = EnumSource.Table Then
                    Call ShowViewTableForm(o)
                ElseIf o.SourceNo = EnumSource.News Then
                    Call ShowViewNewsForm(o)
                ElseIf o.SourceNo = EnumSource.ProductGroup Then
                    ' ProductGroup entries are routed to ShowViewProductDetailForm; a change to
                    ' either of those must keep this pairing in mind.
                    Call ShowViewProductDetailForm(o)
                ElseIf o.SourceNo = EnumSource.JournalTemplate Then
                    Call ShowViewJournalTemplateForm(o)
                ElseIf o.SourceNo = EnumSource.EFaktur Then
                    Call ShowViewEFakturForm(o)
                ElseIf o.SourceNo = EnumSource.SPTTahunan Then
                    ' Adding a new EnumSource kind that should be viewable takes a new ElseIf
                    ' here; without one, entries of that kind still load but open nothing.
                    Call ShowViewSPTTahunanForm(o)
                ElseIf o.SourceNo = EnumSource.JobType Then
                    ' Last branch of the chain. A SourceNo that matches none of the comparisons
                    ' falls through to End If, so the method returns with no form opened and no
                    ' message to the user.
                    Call ShowViewJobTypeform(o)
                End If
            End If
        End If


    End Sub


End Class
