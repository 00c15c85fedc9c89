''' <summary>
''' Holds a flat set of shared, read-only string values, each spelled exactly like the field that
''' holds it, so other code can write DBStoreProcedure.Name instead of repeating the literal text.
''' There are no methods and no instance state: every field is a Shared ReadOnly String set from a
''' literal when the type is first used, and it cannot be reassigned afterwards. The entries fall
''' into runs. First come MultiDelete names without a suffix, then names beginning with Calculate,
''' Restore, Recalc and Insert. After those are Save/Delete pairs per document kind, a long block of
''' MultiDelete...WithSP names, and two user-related names at the end.
''' </summary>
Public Class DBStoreProcedure
    ''' <summary>
    ''' The string on the right is the value callers actually get. It matches the field name
    ''' character for character, here and in every other entry, so the field name tells a reader
    ''' exactly which text is used. Edit both halves together, or the name stops being a reliable
    ''' guide to the value.
    ''' </summary>
    Public Shared ReadOnly MultiDeleteMaterialResult As String = "MultiDeleteMaterialResult"

    Public Shared ReadOnly MultiDeleteMaterialRelease As String = "MultiDeleteMaterialRelease"

    ''' <summary>
    ''' DeleteRoleWithSP has no Save counterpart anywhere in this class, unlike the Save/Delete
    ''' pairs further down, and no MultiDelete entry for roles either.
    ''' </summary>
    Public Shared ReadOnly DeleteRoleWithSP As String = "DeleteRoleWithSP"

    ''' <summary>
    ''' Like the two entries above, these MultiDelete names carry no WithSP suffix, unlike the long
    ''' MultiDelete block below. The suffix is part of the value, so an unsuffixed name and a
    ''' suffixed one are different strings and cannot stand in for each other.
    ''' </summary>
    Public Shared ReadOnly MultiDeleteSales As String = "MultiDeleteSales"

    Public Shared ReadOnly MultiDeletePurchase As String = "MultiDeletePurchase"

    Public Shared ReadOnly MultiDeleteAdjustment As String = "MultiDeleteAdjustment"

    Public Shared ReadOnly MultiDeleteProduction As String = "MultiDeleteProduction"

    ''' <summary>
    ''' These are ReadOnly fields rather than Const, so the value lives in this class and is read at
    ''' run time. Code in another assembly that references a field picks up a changed value without
    ''' being recompiled, which a Const copied into the caller would not do. The flip side is that
    ''' these fields cannot appear where a constant expression is required, such as attribute
    ''' arguments or Optional parameter defaults.
    ''' </summary>
    Public Shared ReadOnly GETOldObjectXMLSP As String = "GETOldObjectXMLSP"

    ''' <summary>
    ''' CalculateFifo, RestoreCOGSFifoOutDetail, RecalcTempCOGS and CalculateAvgCOGS are four
    ''' independent values. Declaration order in this class has no run-time effect, since every
    ''' initializer is a plain literal, so nothing here records an order among them.
    ''' </summary>
    Public Shared ReadOnly CalculateFifo As String = "CalculateFifo"

    Public Shared ReadOnly RestoreCOGSFifoOutDetail As String = "RestoreCOGSFifoOutDetail"

    Public Shared ReadOnly RecalcTempCOGS As String = "RecalcTempCOGS"

    Public Shared ReadOnly CalculateAvgCOGS As String = "CalculateAvgCOGS"

    ''' <summary>
    ''' InsertUserLog and CalculateMaterialResult close the unsuffixed group. After the blank lines
    ''' that follow, every single-record name ends in WithSP.
    ''' </summary>
    Public Shared ReadOnly InsertUserLog As String = "InsertUserLog"

    Public Shared ReadOnly CalculateMaterialResult As String = "CalculateMaterialResult"


    ''' <summary>
    ''' SaveAdvanceReportWithSP stands alone, with no matching Delete value in this class.
    ''' </summary>
    Public Shared ReadOnly SaveAdvanceReportWithSP As String = "SaveAdvanceReportWithSP"

    ''' <summary>
    ''' The change-SN entries list Delete before Save, the reverse of most pairs below. The order is
    ''' cosmetic and changes nothing when the type is initialized.
    ''' </summary>
    Public Shared ReadOnly DeleteChangeSNWithSP As String = "DeleteChangeSNWithSP"

    Public Shared ReadOnly SaveChangeSNWithSP As String = "SaveChangeSNWithSP"


    ''' <summary>
    ''' From here on, most document kinds get a Save and a Delete value with the same stem, set off
    ''' from the next kind by blank lines. Many of them also appear in the MultiDelete...WithSP
    ''' block below. For example, DeleteSalesReturnWithSP and MultiDeleteSalesReturnWithSP are two
    ''' distinct strings for the same stem.
    ''' </summary>
    Public Shared ReadOnly SaveWarehouseTransferWithSP As String = "SaveWarehouseTransferWithSP"

    Public Shared ReadOnly DeleteWarehouseTransferWithSP As String = "DeleteWarehouseTransferWithSP"


    Public Shared ReadOnly SaveAdjustmentWithSP As String = "SaveAdjustmentWithSP"

    Public Shared ReadOnly DeleteAdjustmentWithSP As String = "DeleteAdjustmentWithSP"


    Public Shared ReadOnly SaveSalesOrderWithSP As String = "SaveSalesOrderWithSP"

    ''' <summary>
    ''' A pair's stems need not match word for word: SaveSalesOrderWithSP is grouped with
    ''' DeleteSOWithSP. When tracing one entity through this class, search by both spellings.
    ''' </summary>
    Public Shared ReadOnly DeleteSOWithSP As String = "DeleteSOWithSP"


    Public Shared ReadOnly SaveSalesWithSP As String = "SaveSalesWithSP"

    Public Shared ReadOnly DeleteSalesWithSP As String = "DeleteSalesWithSP"


    Public Shared ReadOnly SaveSalesReturnWithSP As String = "SaveSalesReturnWithSP"

    Public Shared ReadOnly DeleteSalesReturnWithSP As String = "DeleteSalesReturnWithSP"


    Public Shared ReadOnly SavePurchaseWithSP As String = "SavePurchaseWithSP"

    Public Shared ReadOnly DeletePurchaseWithSP As String = "DeletePurchaseWithSP"


    Public Shared ReadOnly SavePurchaseReturnWithSP As String = "SavePurchaseReturnWithSP"

    Public Shared ReadOnly DeletePurchaseReturnWithSP As String = "DeletePurchaseReturnWithSP"


    Public Shared ReadOnly SaveDOWithSP As String = "SaveDOWithSP"

    Public Shared ReadOnly DeleteDOWithSP As String = "DeleteDOWithSP"


    Public Shared ReadOnly SaveSalesQuotationWithSP As String = "SaveSalesQuotationWithSP"

    Public Shared ReadOnly DeleteSalesQuoatationWithSP As String = "DeleteSalesQuoatationWithSP"


    Public Shared ReadOnly SaveCustomerDPWithSP As String = "SaveCustomerDPWithSP"

    Public Shared ReadOnly DeleteCustomerDPWithSP As String = "DeleteCustomerDPWithSP"


    ''' <summary>
    ''' Shipping2 and Shipping are separate stems with separate values, because the digit is part of
    ''' the string. Receiving and Receiving2 below follow the same pattern.
    ''' </summary>
    Public Shared ReadOnly SaveShipping2WithSP As String = "SaveShipping2WithSP"

    Public Shared ReadOnly DeleteShipping2WithSP As String = "DeleteShipping2WithSP"


    Public Shared ReadOnly SaveShippingWithSP As String = "SaveShippingWithSP"

    Public Shared ReadOnly DeleteShippingWithSP As String = "DeleteShippingWithSP"


    Public Shared ReadOnly SaveSupplierDPWithSP As String = "SaveSupplierDPWithSP"

    Public Shared ReadOnly DeleteSupplierDPWithSP As String = "DeleteSupplierDPWithSP"


    Public Shared ReadOnly SavePurchaseRequisitionWithSP As String = "SavePurchaseRequisitionWithSP"

    Public Shared ReadOnly DeletePurchaseRequisitionWithSP As String = "DeletePurchaseRequisitionWithSP"


    Public Shared ReadOnly SavePOWithSP As String = "SavePOWithSP"

    Public Shared ReadOnly DeletePOWithSP As String = "DeletePOWithSP"


    Public Shared ReadOnly SaveRIWithSP As String = "SaveRIWithSP"

    Public Shared ReadOnly DeleteRIWithSP As String = "DeleteRIWithSP"


    ''' <summary>
    ''' DeleteReceiving2WithSP appears without a Save partner, while plain Receiving has both a Save
    ''' and a Delete value right after it.
    ''' </summary>
    Public Shared ReadOnly DeleteReceiving2WithSP As String = "DeleteReceiving2WithSP"

    Public Shared ReadOnly SaveReceivingWithSP As String = "SaveReceivingWithSP"

    Public Shared ReadOnly DeleteReceivingWithSP As String = "DeleteReceivingWithSP"


    Public Shared ReadOnly SaveCustomerPaymentWithSP As String = "SaveCustomerPaymentWithSP"

    Public Shared ReadOnly DeleteCustomerPaymentWithSP As String = "DeleteCustomerPaymentWithSP"


    Public Shared ReadOnly SaveSupplierPaymentWithSP As String = "SaveSupplierPaymentWithSP"

    Public Shared ReadOnly DeleteSupplierPaymentWithSP As String = "DeleteSupplierPaymentWithSP"


    Public Shared ReadOnly SaveProductionWithSP As String = "SaveProductionWithSP"

    Public Shared ReadOnly DeleteProductionWithSP As String = "DeleteProductionWithSP"


    ''' <summary>
    ''' Bill of material has only a Delete value in this group. The work order, material release and
    ''' material result entries after it each come as a Save/Delete pair, with no blank lines
    ''' between them.
    ''' </summary>
    Public Shared ReadOnly DeleteBillOfMaterialWithSP As String = "DeleteBillOfMaterialWithSP"

    Public Shared ReadOnly SaveWorkOrderWithSP As String = "SaveWorkOrderWithSP"

    Public Shared ReadOnly DeleteWorkOrderWithSP As String = "DeleteWorkOrderWithSP"

    Public Shared ReadOnly SaveMaterialReleaseWithSP As String = "SaveMaterialReleaseWithSP"

    Public Shared ReadOnly DeleteMaterialReleaseWithSP As String = "DeleteMaterialReleaseWithSP"

    Public Shared ReadOnly SaveMaterialResultWithSP As String = "SaveMaterialResultWithSP"

    Public Shared ReadOnly DeleteMaterialResultWithSP As String = "DeleteMaterialResultWithSP"

    ''' <summary>
    ''' This is the bulk-delete block, one MultiDelete...WithSP value per entity, listed without
    ''' blank lines. Field names must be unique, and each value equals its field name, so no two
    ''' fields in the whole class share a value. A new line copied from a neighbour needs both
    ''' halves edited, or it would duplicate that neighbour's string.
    ''' </summary>
    Public Shared ReadOnly MultiDeleteAccountWithSP As String = "MultiDeleteAccountWithSP"
    Public Shared ReadOnly MultiDeleteCostCenterWithSP As String = "MultiDeleteCostCenterWithSP"
    Public Shared ReadOnly MultiDeleteSupplierWithSP As String = "MultiDeleteSupplierWithSP"
    Public Shared ReadOnly MultiDeleteWarehouseWithSP As String = "MultiDeleteWarehouseWithSP"
    Public Shared ReadOnly MultiDeleteSalesmanWithSP As String = "MultiDeleteSalesmanWithSP"
    Public Shared ReadOnly MultiDeleteTechnicianWithSP As String = "MultiDeleteTechnicianWithSP"
    Public Shared ReadOnly MultiDeleteCollectorWithSP As String = "MultiDeleteCollectorWithSP"
    Public Shared ReadOnly MultiDeleteProductiomDepartmentWithSP As String = "MultiDeleteProductiomDepartmentWithSP"
    Public Shared ReadOnly MultiDeleteCategoryWithSP As String = "MultiDeleteCategoryWithSP"
    Public Shared ReadOnly MultiDeleteAttributeWithSP As String = "MultiDeleteAttributeWithSP"
    Public Shared ReadOnly MultiDeleteShipmentWithSP As String = "MultiDeleteShipmentWithSP"
    Public Shared ReadOnly MultiDeleteCustomerTypeWithSP As String = "MultiDeleteCustomerTypeWithSP"
    Public Shared ReadOnly MultiDeleteSupplierTypeWithSP As String = "MultiDeleteSupplierTypeWithSP"
    Public Shared ReadOnly MultiDeleteTechnicianTypeWithSP As String = "MultiDeleteTechnicianTypeWithSP"
    Public Shared ReadOnly MultiDeleteTermWithSP As String = "MultiDeleteTermWithSP"
    Public Shared ReadOnly MultiDeleteTaxWithSP As String = "MultiDeleteTaxWithSP"
    Public Shared ReadOnly MultiDeleteCurrencyWithSP As String = "MultiDeleteCurrencyWithSP"
    Public Shared ReadOnly MultiDeleteSalesTeamWithSP As String = "MultiDeleteSalesTeamWithSP"
    Public Shared ReadOnly MultiDeleteRegionWithSP As String = "MultiDeleteRegionWithSP"
    Public Shared ReadOnly MultiDeleteBrandWithSP As String = "MultiDeleteBrandWithSP"
    Public Shared ReadOnly MultiDeleteBranchWithSP As String = "MultiDeleteBranchWithSP"
    Public Shared ReadOnly MultiDeleteCityWithSP As String = "MultiDeleteCityWithSP"
    Public Shared ReadOnly MultiDeleteOtherPaymentWithSP As String = "MultiDeleteOtherPaymentWithSP"
    Public Shared ReadOnly MultiDeleteOtherDepositWithSP As String = "MultiDeleteOtherDepositWithSP"
    Public Shared ReadOnly MultiDeleteJournalVoucherWithSP As String = "MultiDeleteJournalVoucherWithSP"
    Public Shared ReadOnly MultiDeleteBudgetWithSP As String = "MultiDeleteBudgetWithSP"
    Public Shared ReadOnly MultiDeleteJournalTemplateWithSP As String = "MultiDeleteJournalTemplateWithSP"
    Public Shared ReadOnly MultiDeleteCountryWithSP As String = "MultiDeleteCountryWithSP"
    Public Shared ReadOnly MultiDeleteProvinceWithSP As String = "MultiDeleteProvinceWithSP"
    Public Shared ReadOnly MultiDeleteProductSerialNumberWithSP As String = "MultiDeleteProductSerialNumberWithSP"
    Public Shared ReadOnly MultiDeleteSalesPriceScheduleWithSP As String = "MultiDeleteSalesPriceScheduleWithSP"
    Public Shared ReadOnly MultiDeletePromoWithSP As String = "MultiDeletePromoWithSP"
    Public Shared ReadOnly MultiDeletePaymentMethodeWithSP As String = "MultiDeletePaymentMethodeWithSP"
    Public Shared ReadOnly MultiDeleteLokerWithSP As String = "MultiDeleteLokerWithSP"
    Public Shared ReadOnly MultiDeleteLokerStatusWithSP As String = "MultiDeleteLokerStatusWithSP"
    Public Shared ReadOnly MultiDeleteRoomWithSP As String = "MultiDeleteRoomWithSP"
    Public Shared ReadOnly MultiDeleteRoomStatusWithSP As String = "MultiDeleteRoomStatusWithSP"
    Public Shared ReadOnly MultiDeleteTherapistWithSP As String = "MultiDeleteTherapistWithSP"
    Public Shared ReadOnly MultiDeleteRoomReservationWithSP As String = "MultiDeleteRoomReservationWithSP"
    Public Shared ReadOnly MultiDeleteAreaWithSP As String = "MultiDeleteAreaWithSP"
    Public Shared ReadOnly MultiDeleteTableWithSP As String = "MultiDeleteTableWithSP"
    Public Shared ReadOnly MultiDeleteTableReservationWithSP As String = "MultiDeleteTableReservationWithSP"
    Public Shared ReadOnly MultiDeleteVoucherTypeWithSP As String = "MultiDeleteVoucherTypeWithSP"
    Public Shared ReadOnly MultiDeleteTransactionPointTypeWihtSP As String = "MultiDeleteTransactionPointTypeWihtSP"
    Public Shared ReadOnly MultiDeleteTableStatusWithSP As String = "MultiDeleteTableStatusWithSP"
    Public Shared ReadOnly MultiDeleteTherapystStatusWithSP As String = "MultiDeleteTherapystStatusWithSP"
    Public Shared ReadOnly MultiDeleteHistoryPointWithSP As String = "MultiDeleteHistoryPointWithSP"
    Public Shared ReadOnly MultiDeleteSalesVoucherWithSP As String = "MultiDeleteSalesVoucherWithSP"
    Public Shared ReadOnly MultiDeleteFeedbackWithSP As String = "MultiDeleteFeedbackWithSP"
    Public Shared ReadOnly MultiDeleteLotteryScheduleWithSP As String = "MultiDeleteLotteryScheduleWithSP"
    Public Shared ReadOnly MultiDeletePrizeWithSP As String = "MultiDeletePrizeWithSP"
    Public Shared ReadOnly MultiDeleteQueueDepartmentWithSP As String = "MultiDeleteQueueDepartmentWithSP"
    Public Shared ReadOnly MultiDeleteQueueWithSP As String = "MultiDeleteQueueWithSP"
    ''' <summary>
    ''' ItemTransferIn here and ItemTransferOut further down are separate values. WarehouseTransfer
    ''' likewise has a MultiDelete entry in this block alongside its single Save/Delete values
    ''' above.
    ''' </summary>
    Public Shared ReadOnly MultiDeleteItemTransferInWithSP As String = "MultiDeleteItemTransferInWithSP"
    Public Shared ReadOnly MultiDeletePrinterWithSP As String = "MultiDeletePrinterWithSP"
    Public Shared ReadOnly MultiDeleteVoucherWithSP As String = "MultiDeleteVoucherWithSP"
    Public Shared ReadOnly MultiDeleteRequestInfoWithSP As String = "MultiDeleteRequestInfoWithSP"
    Public Shared ReadOnly MultiDeletePurchasePriceScheduleWithSP As String = "MultiDeletePurchasePriceScheduleWithSP"
    Public Shared ReadOnly MultiDeleteProductWithSP As String = "MultiDeleteProductWithSP"
    Public Shared ReadOnly MultiDeleteCustomerWithSP As String = "MultiDeleteCustomerWithSP"
    Public Shared ReadOnly MultiDeleteRejectReasonWithSP As String = "MultiDeleteRejectReasonWithSP"
    Public Shared ReadOnly MultiDeleteProspectiveCustomerWithSP As String = "MultiDeleteProspectiveCustomerWithSP"
    Public Shared ReadOnly MultiDeleteSalesmanAttendanceWithSP As String = "MultiDeleteSalesmanAttendanceWithSP"
    Public Shared ReadOnly MultiDeleteTicketCategoryWithSP As String = "MultiDeleteTicketCategoryWithSP"
    Public Shared ReadOnly MultiDeleteItemTransferOutWithSP As String = "MultiDeleteItemTransferOutWithSP"
    Public Shared ReadOnly MultiDeleteWarehouseTransferWithSP As String = "MultiDeleteWarehouseTransferWithSP"
    ''' <summary>
    ''' CustomerDP also has single Save and Delete values above. The MultiDelete and single-record
    ''' names are different strings, so picking one does not imply the other.
    ''' </summary>
    Public Shared ReadOnly MultiDeleteCustomerDPWithSP As String = "MultiDeleteCustomerDPWithSP"
    Public Shared ReadOnly MultiDeleteTicketWithSP As String = "MultiDeleteTicketWithSP"
    Public Shared ReadOnly MultiDeleteTechnicianFieldReportWithSP As String = "MultiDeleteTechnicianFieldReportWithSP"
    Public Shared ReadOnly MultiDeleteFixedAssetWithSP As String = "MultiDeleteFixedAssetWithSP"
    Public Shared ReadOnly MultiDeleteFixedAssetTypeWithSP As String = "MultiDeleteFixedAssetTypeWithSP"
    Public Shared ReadOnly MultiDeleteJobTypeWithSP As String = "MultiDeleteJobTypeWithSP"
    Public Shared ReadOnly MultiDeleteGroupWithSP As String = "MultiDeleteGroupWithSP"
    Public Shared ReadOnly MultiDeleteContactWithSP As String = "MultiDeleteContactWithSP"
    Public Shared ReadOnly MultiDeleteTemplateWithSP As String = "MultiDeleteTemplateWithSP"
    Public Shared ReadOnly MultiDeleteNewsWithSP As String = "MultiDeleteNewsWithSP"
    Public Shared ReadOnly MultiDeleteEFakturWithSP As String = "MultiDeleteEFakturWithSP"
    Public Shared ReadOnly MultiDeleteSPTTahunanWithSP As String = "MultiDeleteSPTTahunanWithSP"
    Public Shared ReadOnly MultiDeleteServiceHistoryWithSP As String = "MultiDeleteServiceHistoryWithSP"
    ''' <summary>
    ''' ServiceWorkOrder and WorkOrder are separate stems, each with its own MultiDelete value in
    ''' this block.
    ''' </summary>
    Public Shared ReadOnly MultiDeleteServiceWorkOrderWithSP As String = "MultiDeleteServiceWorkOrderWithSP"
    Public Shared ReadOnly MultiDeleteRecurringWithSP As String = "MultiDeleteRecurringWithSP"
    Public Shared ReadOnly MultiDeleteChangeSNWithSP As String = "MultiDeleteChangeSNWithSP"
    Public Shared ReadOnly MultiDeleteWorkOrderWithSP As String = "MultiDeleteWorkOrderWithSP"
    Public Shared ReadOnly MultiDeleteConvertionCostWithSP As String = "MultiDeleteConvertionCostWithSP"
    Public Shared ReadOnly MultiDeleteBillOfMaterialWithSP As String = "MultiDeleteBillOfMaterialWithSP"
    ''' <summary>
    ''' From here to MultiDeleteCustomerPaymentWithSP, the block follows the purchase and sales
    ''' documents that have Save/Delete values earlier in the class. Each of these entries therefore
    ''' has a single-record Delete counterpart above, for example MultiDeletePOWithSP alongside
    ''' DeletePOWithSP.
    ''' </summary>
    Public Shared ReadOnly MultiDeleteSupplierDPWithSP As String = "MultiDeleteSupplierDPWithSP"
    Public Shared ReadOnly MultiDeletePurchaseRequisitionWithSP As String = "MultiDeletePurchaseRequisitionWithSP"
    Public Shared ReadOnly MultiDeletePOWithSP As String = "MultiDeletePOWithSP"
    Public Shared ReadOnly MultiDeleteRIWithSP As String = "MultiDeleteRIWithSP"
    Public Shared ReadOnly MultiDeleteReceivingWithSP As String = "MultiDeleteReceivingWithSP"
    Public Shared ReadOnly MultiDeleteReceiving2WithSP As String = "MultiDeleteReceiving2WithSP"
    Public Shared ReadOnly MultiDeletePurchaseReturnWithSP As String = "MultiDeletePurchaseReturnWithSP"
    Public Shared ReadOnly MultiDeleteSupplierPaymentWithSP As String = "MultiDeleteSupplierPaymentWithSP"
    Public Shared ReadOnly MultiDeleteSalesQuotationWithSP As String = "MultiDeleteSalesQuotationWithSP"
    Public Shared ReadOnly MultiDeleteSOWithSP As String = "MultiDeleteSOWithSP"
    Public Shared ReadOnly MultiDeleteDOWithSP As String = "MultiDeleteDOWithSP"
    Public Shared ReadOnly MultiDeleteShippingWithSP As String = "MultiDeleteShippingWithSP"
    Public Shared ReadOnly MultiDeleteShipping2WithSP As String = "MultiDeleteShipping2WithSP"
    Public Shared ReadOnly MultiDeleteSalesReturnWithSP As String = "MultiDeleteSalesReturnWithSP"
    Public Shared ReadOnly MultiDeleteCustomerPaymentWithSP As String = "MultiDeleteCustomerPaymentWithSP"
    ''' <summary>
    ''' MultiDeleteUserWithSP has no single Delete value for users in this class. The only other
    ''' user entries are the two at the end.
    ''' </summary>
    Public Shared ReadOnly MultiDeleteUserWithSP As String = "MultiDeleteUserWithSP"
    Public Shared ReadOnly MultiDeleteTicketDepartmentWithSP As String = "MultiDeleteTicketDepartmentWithSP"
    Public Shared ReadOnly MultiDeleteServiceWithSP As String = "MultiDeleteServiceWithSP"

    ''' <summary>
    ''' UpdateUserDesktop and SaveUserWithSP sit outside the MultiDelete block. Like every other
    ''' entry, they are set once during type initialization. Assigning a Shared ReadOnly field
    ''' anywhere but its initializer or the shared constructor is a compile error, so no code can
    ''' change these values at run time.
    ''' </summary>
    Public Shared ReadOnly UpdateUserDesktop As String = "UpdateUserDesktop"
    Public Shared ReadOnly SaveUserWithSP As String = "SaveUserWithSP"
End Class
