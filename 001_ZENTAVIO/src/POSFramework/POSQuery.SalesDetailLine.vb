' Reads one point-of-sale sales detail line by its number and fills a POSSalesDetailInherit with
' the stored line fields plus the product's ID and duration. The query runs on the class's shared
' connection, transaction and timeout fields, so it sees work already done inside that
' transaction.
Imports ZENTAVIO.AlriVio

Namespace POSFramework
Partial Public Class POSQuery
    Inherits ZENTAVIO.AlriVio.Query

    Public Function SelectPOSSalesDetailInherit(SalesDetailNo As String) As POSSalesDetailInherit
        Dim List As List(Of POSSalesDetailInherit) = Nothing

        Using DB As New ZentavioDataContext(_SQLCon)
            ' The result is only read, so change tracking is turned off.
            DB.ObjectTrackingEnabled = False
            DB.Transaction = _Transac
            DB.CommandTimeout = _TimeOut

            ' The Group Join followed by From over the group acts as an inner join, so a detail
            ' line whose ProductNo has no matching product yields no row.
            List = (From p In DB.POSSalesDetails
                    Group Join q In DB.Products
                    On p.ProductNo Equals q.ProductNo Into grp1 = Group
                    From a In grp1
                    Where p.SalesDetailNo = SalesDetailNo
                    Select New POSSalesDetailInherit With
                    {
                    .SalesDetailNo = p.SalesDetailNo,
                    .SalesNo = p.SalesNo,
                    .ParentSalesDetailNo = p.ParentSalesDetailNo,
                    .ProductNo = p.ProductNo,
                    .ProductID = a.ProductID,
                    .ProductName = p.ProductName,
                    .Qty = p.Qty,
                    .QtyReturn = p.QtyReturn,
                    .ConvertionValue = p.ConvertionValue,
                    .TotalQty = p.TotalQty,
                    .UnitName = p.UnitName,
                    .Price = p.Price,
                    .IsTaxable = p.IsTaxable,
                    .Discount = p.Discount,
                    .DiscountValue = p.DiscountValue,
                    .Total = p.Total,
                    .WarehouseNo = p.WarehouseNo,
                    .TotalPrint = p.TotalPrint,
                    .ProductStatusNo = p.ProductStatusNo,
                    .Description = p.Description,
                    .CancelRemarks = p.CancelRemarks,
                    .TherapystNo = p.TherapystNo,
                    .CreatedBy = p.CreatedBy,
                    .CreatedOn = p.CreatedOn,
                    .UpdateBy = p.UpdateBy,
                    .UpdateOn = p.UpdateOn,
                    .RoomNo = p.RoomNo,
                    .DateIn = p.DateIn,
                    .DateOut = p.DateOut,
                    .EstimatedDateOut = p.EstimatedDateOut,
                    .TotalDuration = p.TotalDuration,
                    .POSNo = p.POSNo,
                    .RefSalesDetailNo = p.RefSalesDetailNo,
                    .Duration = a.Duration
        }).ToList

            DB.Dispose()
        End Using

        ' Only the first matching row is returned; if no row matched, indexing the empty list
        ' throws instead of returning Nothing.
        Return List(0)


    End Function
End Class
End Namespace
