''' <summary>
''' The inherit queries BrowseForm2 lists its records from (SQL.SelectInherit / SelectCteInherit),
''' under the names BrowseForm2 gives them; each is the number of the same list in
''' Query.EnumSelectInheritType, as BrowseForm and the tab pages use it.
''' </summary>
Public Enum InhType
    SelectCustomer = EnumSelectInheritType.CustomerInherit
    SelectSupplier = EnumSelectInheritType.SupplierInherit
    Product = EnumSelectInheritType.ProductInherit
    SelectUser = EnumSelectInheritType.UserInherit
    SelectSales = EnumSelectInheritType.SalesInherit
    SelectPurchaseOrder = EnumSelectInheritType.PurchaseOrderInherit
    SelectSalesOrder = EnumSelectInheritType.SalesOrderInherit
    SelectProductSerialNumber = EnumSelectInheritType.ProductSerialNumberInherit
    SelectSalesQuotation = EnumSelectInheritType.SalesQuotationInherit
    SelectSalesManType = EnumSelectInheritType.SalesmanInherit
    SelectServices = EnumSelectInheritType.ServiceInherit
    SelectCustomerShippingAddress = EnumSelectInheritType.ShippingInherit
    SelectConvertionCost = EnumSelectInheritType.ConvertionCostView
    SelectBillofMaterial = EnumSelectInheritType.BillofMaterialView
    SelectMaterialRelease = EnumSelectInheritType.MaterialReleaseView
    SelectWorkOrder = EnumSelectInheritType.WorkOrderView
    SelectMaterialResult = EnumSelectInheritType.MaterialResultView
    SelectShippingAddress = EnumSelectInheritType.ShippingView2
    SelectPurchaseRequisition = EnumSelectInheritType.PurchaseRequisitionView
    SelectRooms = EnumSelectInheritType.RoomInherit
    SelectTherapist = EnumSelectInheritType.TherapystInherit
    SelectTicket = EnumSelectInheritType.TicketInherit
    SelectProspectiveCustomer = EnumSelectInheritType.ProspectiveCustomerInherit
    SelectTechnician = EnumSelectInheritType.TechnicianInherit
    SelectProductMaterialCombination = EnumSelectInheritType.ProductCombinationView
End Enum
