''' <summary>
''' The names MultiSelectForm browses documents by, for the status columns (POStatusNo, SOStatusNo,
''' RequisitionStatusNo, QuoteStatusNo) that hold EnumOrderStatus: an approved document not yet
''' processed is BelumProses, one partly received or partly carried on is SedangDiProses.
''' Constants, so that ToString and string concatenation give the stored number.
''' </summary>
Public Class POStatus
    Public Const Approved As Byte = Query.EnumOrderStatus.BelumProses
    Public Const PartialReceived As Byte = Query.EnumOrderStatus.SedangDiProses
End Class

Public Class SOStatus
    Public Const Approved As Byte = Query.EnumOrderStatus.BelumProses
    Public Const PartialReceived As Byte = Query.EnumOrderStatus.SedangDiProses
End Class

Public Class RequisitionStatus
    Public Const Approved As Byte = Query.EnumOrderStatus.BelumProses
    Public Const POCreated As Byte = Query.EnumOrderStatus.SedangDiProses
End Class

Public Class SalesQuotationStatus
    Public Const Approved As Byte = Query.EnumOrderStatus.BelumProses
    Public Const SOCreated As Byte = Query.EnumOrderStatus.SedangDiProses
End Class
