' Extends BisDataContext with LINQ to SQL wrappers for stored procedures. Each wrapper takes a
' single key and returns the procedure's output as several result sets. Each wrapper passes its
' own MethodInfo and its arguments to ExecuteMethodCall. ExecuteMethodCall reads the
' FunctionAttribute to choose the procedure and uses the method's parameter names to build the SQL
' parameters. It returns an IMultipleResults, and the ResultTypeAttribute list on each method
' declares which entity types that reader may map rows into. Callers then pull each set with
' GetResult(Of T) in the order the procedure emits them. Option Strict On forbids implicit
' narrowing, which is why every conversion below is an explicit CType.
Option Strict On
Option Explicit On



Partial Public Class BisDataContext
	
	''' <summary>
	''' Runs dbo.SPLoadAdjustment for one adjustment number. The ResultTypeAttribute lines only
	''' register the shapes that GetResult may map rows into. Their order here says nothing about
	''' the order of the result sets, which the procedure alone fixes. A caller wanting the
	''' Adjustment header and then its AdjustmentDetail rows must request them in the sequence the
	''' procedure returns them.
	''' </summary>
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadAdjustment")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(VoucherInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductSerialNumberInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(AdjustmentDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Adjustment))>  _
	Public Function SPLoadAdjustmentMultiResult(ByVal AdjustmentNo As String) As Global.System.Data.Linq.IMultipleResults
		' GetCurrentMethod must be called inside this method. Moved into a shared helper, it would
		' return the helper's MethodInfo, whose attributes name no procedure or result types. It
		' returns a MethodBase, so Option Strict needs the CType to MethodInfo. With no
		' ParameterAttribute, the VB parameter name AdjustmentNo is also the SQL parameter name,
		' so renaming it changes what the procedure receives.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), AdjustmentNo)
		' ReturnValue is typed Object; for a method declared to return IMultipleResults it holds a
		' reader over the result sets, opened when ExecuteMethodCall ran. The caller owns it: each
		' GetResult call moves to the next set, each set can be enumerated once, and disposing it
		' releases the reader.
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' This loader alone keys on a Long rather than a String, so ExecuteMethodCall sends possalesNo
	''' as a 64-bit integer parameter. Besides the sale header, detail and product shapes, it
	''' registers POSMultiPayment and POSSalesGuest for the payment and guest rows the procedure may
	''' return.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(POSSalesGuest))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadPOSSales")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductSerialNumberInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(POSSalesDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(POSSales))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(POSMultiPayment))>  _
	Public Function SPLoadPOSSalesMultiResult(ByVal possalesNo As Long) As Global.System.Data.Linq.IMultipleResults
		' The argument array is matched to the method's parameters by position, so possalesNo
		' lands on the single parameter of the same name.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), possalesNo)
		' The returned reader is forward-only: reading POSSalesDetail before POSSales only works
		' if the procedure emits the detail set first.
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Loads a service work order by its string number. Both ServiceWorkOrderDetail and
	''' ServiceWorkOrderItemDetail are registered. A caller reading both must follow the procedure's
	''' set order, since GetResult maps columns onto the requested type's members by name and does
	''' not check which table a set came from.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ServiceWorkOrderItemDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ServiceWorkOrder))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ServiceWorkOrderDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductSerialNumberInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductDetail))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadServiceWorkOrder")>  _
	Public Function SPLoadServiceWorkOrderMultiResult(ByVal serviceWorkOrderNo As String) As Global.System.Data.Linq.IMultipleResults
		' ExecuteMethodCall takes the procedure name, dbo.SPLoadServiceWorkOrder, from the
		' FunctionAttribute above, not from the VB method name.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), serviceWorkOrderNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' The lowercase s in the method name only affects callers. The procedure called is
	''' dbo.SPLoadSalesOrder from the FunctionAttribute, and the SQL parameter is named salesOrderNo
	''' after the VB parameter.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductSerialNumberInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SalesOrderDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SalesOrder))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadSalesOrder")>  _
	Public Function SPLoadsalesOrderMultiResult(ByVal salesOrderNo As String) As Global.System.Data.Linq.IMultipleResults
		' Same call pattern as the other loaders; only the reflected method, and so its attribute
		' set, differs.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), salesOrderNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Loads a material release. Unlike most loaders it registers no ProductDetail shape. It does
	''' register WorkOrderDetail next to the release header and its details, so work order lines can
	''' be read from the same reader.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(MaterialReleaseDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(WorkOrderDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductSerialNumberInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(MaterialRelease))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadMaterialRelease")>  _
	Public Function SPLoadMaterialReleaseMultiResult(ByVal materialReleaseNo As String) As Global.System.Data.Linq.IMultipleResults
		' materialReleaseNo is sent as a string parameter of that name; the procedure decides how
		' the value is matched.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), materialReleaseNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Mirrors the material release loader for material results. It registers MaterialResult,
	''' MaterialResultDetail and WorkOrderDetail with the product shapes and, again, no
	''' ProductDetail.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(MaterialResult))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(MaterialResultDetail))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadMaterialResult")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(WorkOrderDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductSerialNumberInheritView))>  _
	Public Function SPLoadMaterialResultMultiResult(ByVal materialResultNo As String) As Global.System.Data.Linq.IMultipleResults
		' The reader returned is tied to this context's connection, so the context must stay alive
		' until the caller has finished reading every set it needs.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), materialResultNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Loads a delivery order with its detail rows and the shared product, unit, detail and
	''' serial-number shapes that most document loaders in this class register.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductSerialNumberInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(DeliveryOrderDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadDeliveryOrder")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(DeliveryOrder))>  _
	Public Function SPLoadDeliveryOrderMultiResult(ByVal deliveryOrderNo As String) As Global.System.Data.Linq.IMultipleResults
		' ExecuteMethodCall runs the procedure now; only the reading of rows is deferred to
		' GetResult.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), deliveryOrderNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Loads a purchase order by its string number. The registered shapes match the delivery order
	''' loader's, with PurchaseOrder and PurchaseOrderDetail as the header and detail types.
	''' </summary>
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadPurchaseOrder")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(PurchaseOrder))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(PurchaseOrderDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductSerialNumberInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	Public Function SPLoadPurchaseOrderMultiResult(ByVal purchaseOrderNo As String) As Global.System.Data.Linq.IMultipleResults
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), purchaseOrderNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Loads received items by a receipt number. Alongside ReceivedItem and ReceivedItemDetail it
	''' registers PurchaseSN, so serial numbers tied to the purchase can come back as their own set,
	''' distinct from ProductSerialNumberInheritView.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ReceivedItem))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadReceivedItems")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(PurchaseSN))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductSerialNumberInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ReceivedItemDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	Public Function SPLoadReceivedItemsMultiResult(ByVal receiptNo As String) As Global.System.Data.Linq.IMultipleResults
		' The SQL parameter is named receiptNo, not receivedItemNo; the procedure's parameter list
		' must use that name.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), receiptNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' The procedure name here has no schema prefix, unlike the dbo-qualified names above, so SQL
	''' Server resolves it through the connecting login's default schema. No
	''' ProductSerialNumberInheritView shape is registered for quotations.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SalesQuotationDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SalesQuotation))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="SPLoadSalesQuotation")>  _
	Public Function SPLoadSalesQuotationMultiResult(ByVal salesQuotationNo As String) As Global.System.Data.Linq.IMultipleResults
		' A quotation number that matches nothing still returns a reader; what its sets contain is
		' up to the procedure.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), salesQuotationNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Loads a purchase requisition. Like the quotation loader it uses an unqualified procedure
	''' name and registers no serial-number shape, only the requisition header, details and product
	''' shapes.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="SPLoadPurchaseRequisition")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(PurchaseRequisition))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(PurchaseRequisitionDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	Public Function SPLoadPurchaseRequisitionMultiResult(ByVal purchaseRequisitionNo As String) As Global.System.Data.Linq.IMultipleResults
		' purchaseRequisitionNo is the only argument; ExecuteMethodCall pairs it with the method's
		' single parameter.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), purchaseRequisitionNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Loads a sales return with its details and the product, unit, detail and serial-number
	''' shapes, through an unqualified procedure name.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="SPLoadSalesReturn")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SalesReturnDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductSerialNumberInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SalesReturn))>  _
	Public Function SPLoadSalesReturnMultiResult(ByVal salesReturnNo As String) As Global.System.Data.Linq.IMultipleResults
		' Same reflection-driven call; the SalesReturn and SalesReturnDetail shapes come from this
		' method's attributes.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), salesReturnNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Loads a purchase return. Besides the usual product shapes it registers VoucherInheritView,
	''' which the adjustment, sales and purchase loaders also register.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(PurchaseReturn))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="SPLoadPurchaseReturn")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(PurchaseReturnDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductSerialNumberInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(VoucherInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductDetail))>  _
	Public Function SPLoadPurchaseReturnMultiResult(ByVal purchaseReturnNo As String) As Global.System.Data.Linq.IMultipleResults
		' The argument array holds purchaseReturnNo as its only element.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), purchaseReturnNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Loads a shipping record through SPLoadShipping2, with Shippings2 as the header shape and
	''' ShippingDetails2 as the detail shape.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="SPLoadShipping2")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ShippingDetails2))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductSerialNumberInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Shippings2))>  _
	Public Function SPLoadShipping2MultiResult(ByVal shippingNo As String) As Global.System.Data.Linq.IMultipleResults
		' shippingNo is forwarded unchanged; any trimming or formatting has to happen before the
		' call.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), shippingNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Receiving counterpart of the shipping loader: SPLoadReceiving2 with Receivings2 and
	''' ReceivingDetails2 plus the product shapes.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductSerialNumberInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Receivings2))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="SPLoadReceiving2")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ReceivingDetails2))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductDetail))>  _
	Public Function SPLoadReceiving2MultiResult(ByVal receivingNo As String) As Global.System.Data.Linq.IMultipleResults
		' The SQL parameter is named receivingNo after the VB parameter.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), receivingNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Loads a supplier payment. Unlike the stock documents it registers no product shapes. Instead
	''' it registers the purchases and purchase returns being settled, with payment detail, discount
	''' and down-payment shapes.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SupplierPaymentDP))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Purchase))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SupplierPaymentDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(PurchaseReturn))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SupplierPayment))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SupplierPaymentDiscount))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SupplierDownPayment))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="SPLoadSupplierPayment")>  _
	Public Function SPLoadSupplierPaymentMultiResult(ByVal supplierPaymentNo As String) As Global.System.Data.Linq.IMultipleResults
		' A caller that needs only the SupplierPayment header must still read in the procedure's
		' set order to reach it if it is not first.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), supplierPaymentNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Customer-side mirror of the supplier payment loader: sales, sales returns, installments,
	''' customer down payments and payment detail and discount shapes. The procedure and method
	''' names are spelled SPLoadCutomerPayment, and the FunctionAttribute value must equal the
	''' database's procedure name exactly for the call to resolve.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(CustomerPaymentDP))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SalesInstallment))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(CustomerDownPayment))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Sales))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="SPLoadCutomerPayment")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(CustomerPaymentDiscount))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(CustomerPayment))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(CustomerPaymentDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SalesReturn))>  _
	Public Function SPLoadCutomerPaymentMultiResult(ByVal customerPaymentNo As String) As Global.System.Data.Linq.IMultipleResults
		' customerPaymentNo becomes the SQL parameter of that name.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), customerPaymentNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Loads a production record together with its work order and bill of material rows, production
	''' results and their accounts, expenses and Account rows. After the login loader, it is the
	''' widest attribute set in the class.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductSerialNumberInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(WorkOrderDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(WorkOrder))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(BillOfMaterial))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductSerialNumberInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductionResult))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductionDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductionResultAccount))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="SPLoadProduction")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Account))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Production))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductionExpense))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductDetail))>  _
	Public Function SPLoadProductionMultiResult(ByVal productionNo As String) As Global.System.Data.Linq.IMultipleResults
		' The reader exposes every set the procedure emits. Sets the caller does not need can be
		' skipped only by calling GetResult for them and not enumerating the result.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), productionNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Loads a bill of material with its detail lines and the BillOfMaterialCost and ConvertionCost
	''' shapes, which the work order loader also registers.
	''' </summary>
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="SPLoadBOM ")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(BillOfMaterial))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(BillOfMaterialDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(BillOfMaterialCost))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ConvertionCost))>  _
	Public Function SPLoadBOMMultiResult(ByVal bOMNo As String) As Global.System.Data.Linq.IMultipleResults
		' bOMNo keeps that exact casing as the SQL parameter name.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), bOMNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Loads a work order with its material and cost rows. It also registers BillOfMaterialDetail,
	''' BillOfMaterialCost and ConvertionCost, so the bill of material behind the order can be read
	''' from the same reader.
	''' </summary>
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="SPLoadWorkOrder")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(WorkOrder))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(WorkOrderDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(BillOfMaterialCost))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(WorkOrderMaterial))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(WorkOrderCost))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(BillOfMaterialDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ConvertionCost))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	Public Function SPLoadWorkOrderMultiResult(ByVal workOrderNo As String) As Global.System.Data.Linq.IMultipleResults
		' As elsewhere, this line depends on running inside the attributed method so that
		' reflection finds SPLoadWorkOrder.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), workOrderNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Loads a sale with its details, installments and down payments. It also registers the linked
	''' SalesOrder and DeliveryOrder shapes and VoucherInheritView, so a single call can return the
	''' documents this sale refers to.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SalesInstallment))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Sales))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadSales")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductSerialNumberInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(VoucherInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SalesDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SalesDownPayment))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(DeliveryOrder))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SalesOrder))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(CustomerDownPayment))>  _
	Public Function SPLoadSalesMultiResult(ByVal salesNo As String) As Global.System.Data.Linq.IMultipleResults
		' salesNo is sent as a string parameter to dbo.SPLoadSales.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), salesNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Purchase counterpart of the sales loader. It registers the linked PurchaseOrder and
	''' ReceivedItem, installments, supplier and purchase down payments, PurchaseExpense and
	''' VoucherInheritView with the detail and product shapes.
	''' </summary>
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLoadPurchase")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductUnit))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(PurchaseDownPayment))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(PurchaseOrder))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(PurchaseInstallment))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductSerialNumberInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(PurchaseDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(VoucherInheritView))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ReceivedItem))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(SupplierDownPayment))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Product))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(ProductDetail))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Purchase))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(PurchaseExpense))>  _
	Public Function SPLoadPurchaseMultiResult(ByVal purchaseNo As String) As Global.System.Data.Linq.IMultipleResults
		' Rows for each shape are materialized only when the caller enumerates the matching
		' GetResult sequence.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), purchaseNo)
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
	
	''' <summary>
	''' Runs dbo.SPLogin with a username and password. It registers 37 result shapes covering the
	''' user, role, company profile, settings, modules, reports, invoice templates and the many
	''' Role* permission tables. A single round trip can therefore return everything the procedure
	''' emits for the session, and callers must read those sets in the procedure's order.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleSupplierType))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Account))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(CustomOtherModule))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(CustomModule))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(CustomSetting))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Setting))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(OtherModule))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType([Module]))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(CompanyProfile))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Report))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(Role))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(User))>  _
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.SPLogin")>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleSupplier))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleCustomerType))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleCustomer))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleCategory))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleProduct))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleOtherModule))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleModule))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(AllowedRole))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleBranch))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleReportCategory))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(InvoiceTemplate))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleAdvanceReport))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleReminder))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleReport))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleCustomReport))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleOtherSetting))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleCustomOtherModule))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleKitchenCategory))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleAccountVerification))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleAccountAuthorization))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleAccountType))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleAccount))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleChat))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(RoleCustomModule))>  _
	<Global.System.Data.Linq.Mapping.ResultTypeAttribute(GetType(CustomReport))>  _
	Public Function SPLoginMultiResult(ByVal username As String, ByVal Password As String) As Global.System.Data.Linq.IMultipleResults
		' The two arguments are matched to the method's parameters by position, so username and
		' Password must stay in declaration order. Swapping either side would send each value
		' under the other's parameter name. The parameter names, including the capital P, are also
		' the SQL parameter names.
		Dim result As Global.System.Data.Linq.IExecuteResult = Me.ExecuteMethodCall(Me, CType(Global.System.Reflection.MethodInfo.GetCurrentMethod,Global.System.Reflection.MethodInfo), username, Password)
		' The returned reader holds the login result sets until the caller disposes it.
		Return CType(result.ReturnValue,Global.System.Data.Linq.IMultipleResults)
	End Function
End Class
