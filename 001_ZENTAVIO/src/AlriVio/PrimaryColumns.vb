' Defines short text codes on PrimaryColumns, one for each kind of master record or transaction,
' such as customer, product, sales, purchase order and journal voucher. They are ReadOnly fields
' rather than Const, so they are read at run time and can be assigned only by an initializer or a
' shared constructor of the class. The codes run from one to five characters, and not every value
' is distinct.
Namespace AlriVio
Public Class PrimaryColumns
    Public Shared ReadOnly StrNoCustomer As String = "C"
    ''' <summary>
    ''' Several codes begin with a shorter code, as "S" begins "SM", "SN", "SL" and others, so a
    ''' test that checks only how a string starts must try the longer codes first.
    ''' </summary>
    Public Shared ReadOnly StrNoSupplier As String = "S"
    Public Shared ReadOnly StrNoSalesman As String = "SM"
    Public Shared ReadOnly StrNoKasir As String = "CB"
    Public Shared ReadOnly StrWarehouseNo As String = "W"
    Public Shared ReadOnly StrProductNo As String = "P"
    Public Shared ReadOnly StrNonInvNo As String = "N"
    Public Shared ReadOnly StrServiceNo As String = "V"

    Public Shared ReadOnly StrWarehouseTransferNo As String = "BP"
    Public Shared ReadOnly StrAdjustmentNo As String = "ADJ"
    Public Shared ReadOnly StrSupplierPaymentNo As String = "VP"
    Public Shared ReadOnly StrCustomerPaymentNo As String = "TT"
    Public Shared ReadOnly StrPurchaseReturnNo As String = "PR"
    Public Shared ReadOnly StrPurchaseNo As String = "PC"
    Public Shared ReadOnly StrSalesNo As String = "SL"
    Public Shared ReadOnly StrAccountNo As String = "A"
    Public Shared ReadOnly StrJournalVoucherNo As String = "JV"
    Public Shared ReadOnly StrFixedAssetNo As String = "FA"
    Public Shared ReadOnly StrRecurring As String = "RC"
    Public Shared ReadOnly StrOtherPaymentNo As String = "OP"
    Public Shared ReadOnly StrOtherDepositNo As String = "OD"
    Public Shared ReadOnly StrReceivedItemNo As String = "RI"
    Public Shared ReadOnly StrDeliveryOrderNo As String = "DO"
    Public Shared ReadOnly StrPurchaseOrderNo As String = "PO"
    Public Shared ReadOnly StrSalesOrderNo As String = "SO"
    Public Shared ReadOnly StrSupplierDownPaymentNo As String = "PD"
    Public Shared ReadOnly StrCustomerDownPaymentNo As String = "SD"
    Public Shared ReadOnly StrSalesReturnNo As String = "SR"
    Public Shared ReadOnly StrProductSerialNo As String = "SN"
    Public Shared ReadOnly StrCollectorNo As String = "CO"
    Public Shared ReadOnly StrPurchaseRequisitionNo As String = "RQ"
    Public Shared ReadOnly StrSalesQuotationNo As String = "SQ"
    Public Shared ReadOnly StrItemTransferOutNo As String = "TO"
    Public Shared ReadOnly StrItemTransferInNo As String = "TI"
    ''' <summary>
    ''' Holds "V", the same value as StrServiceNo, so the two fields cannot be told apart by value
    ''' alone.
    ''' </summary>
    Public Shared ReadOnly StrVoucherNo As String = "V"
    Public Shared ReadOnly StrShippingNo As String = "SP"
    Public Shared ReadOnly StrReceivingNo As String = "RV"
    Public Shared ReadOnly StrServiceHistoryNo As String = "SH"
    Public Shared ReadOnly StrRegionNo As String = "R"
    Public Shared ReadOnly StrProductionNo As String = "PN"
    Public Shared ReadOnly StrProductionResultNo As String = "T"
    Public Shared ReadOnly StrSalesVoucherNo As String = "SV"
    Public Shared ReadOnly StrWorkOrder As String = "WO"
    Public Shared ReadOnly StrBillOfMaterial As String = "BOM"
    Public Shared ReadOnly StrMaterialResult As String = "MR"
    Public Shared ReadOnly StrMaterialRelease As String = "MO"
    Public Shared ReadOnly StrConvertionCost As String = "CC"
    Public Shared ReadOnly StrBudget As String = "BG"
    Public Shared ReadOnly StrTicket As String = "TK"
    Public Shared ReadOnly StrTechnician As String = "TC"
    ''' <summary>
    ''' "SWO" begins both "SWOC" and "SWOCL", and "SWOC" begins "SWOCL", so telling them apart by
    ''' prefix means testing "SWOCL", then "SWOC", then "SWO".
    ''' </summary>
    Public Shared ReadOnly StrNoServiceWorkOrder As String = "SWO"
    Public Shared ReadOnly StrNoServiceWorkOrderConfirmation As String = "SWOC"
    Public Shared ReadOnly StrNoServiceWorkOrderCalling As String = "SWOCL"
    Public Shared ReadOnly StrSNChange As String = "SNC"
    Public Shared ReadOnly StrEFakur As String = "EF"
    Public Shared ReadOnly StrSptTahunan As String = "SPT"
End Class
End Namespace
