' Reads the detail lines of one sale from the POS sales details and keeps only lines whose product
' control type is not MainMenu. Each line is joined to its product and copied into a new
' POSSalesDetailInherit, which also carries the product's ProductID. When the
' ProductSalesDefaultMembership setting is not blank, lines for that product number are dropped as
' well. The query uses the class's shared connection, transaction and timeout, so it runs inside
' any transaction the caller has open.
Imports System.Data.SqlClient
Imports System.Data.Linq.SqlClient

Namespace POSFramework
Partial Public Class POSQuery
    Inherits AlriVio.Query

    Function SelectNonMenuPOSSalesDetailInherit(ByVal SalesNo As Long) As List(Of AlriVio.POSSalesDetailInherit)
        ' Both branches assign the result of ToList, so a completed query returns a list, which is
        ' empty when no line matches, rather than Nothing.
        Dim lst As List(Of AlriVio.POSSalesDetailInherit) = Nothing
        Using db As New ZentavioDataContext(_SQLCon)
            ' The rows are only read and copied into new objects, so change tracking would cost
            ' memory and give nothing back.
            db.ObjectTrackingEnabled = False
            ' SqlClient rejects a command on a connection with an open transaction unless the
            ' command is enlisted in it, so the caller's transaction has to be attached here.
            db.Transaction = _Transac
            db.CommandTimeout = _TimeOut

            ' The setting's value is compared directly with each detail line's ProductNo in the
            ' first query below.
            Dim ProductSalesDefaultMembership = GetSetting(AlriVio.Query.EnumSettings.ProductSalesDefaultMembership)

            ' A setting that is empty or only spaces counts as unset, so "  " trims to "" and the
            ' query without the membership filter runs.
            If ProductSalesDefaultMembership.Trim <> "" Then
                ' The inner join also drops any detail line whose ProductNo has no matching
                ' Products row, because MainMenu lines can only be recognised through the product.
                lst = (From p In db.POSSalesDetails Join a In db.Products On p.ProductNo Equals a.ProductNo
                        Where p.SalesNo = SalesNo AndAlso a.ProductControlTypeNo <> EnumProductControlType.MainMenu AndAlso Not p.ProductNo = ProductSalesDefaultMembership
                        Select New AlriVio.POSSalesDetailInherit With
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
                        .POSNo = p.POSNo
                    }
                          ).ToList
            Else
                ' This projection matches the one above field for field and differs only by the
                ' missing membership filter, so a field added to one should be added to the other.
                lst = (From p In db.POSSalesDetails Join a In db.Products On p.ProductNo Equals a.ProductNo
        Where p.SalesNo = SalesNo AndAlso a.ProductControlTypeNo <> EnumProductControlType.MainMenu
        Select New AlriVio.POSSalesDetailInherit With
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
                        .POSNo = p.POSNo
                    }
          ).ToList
            End If

            db.Dispose()
        End Using
        ' The returned objects are plain projections, so they can still be used after the data
        ' context has been disposed.
        Return lst
    End Function
End Class
End Namespace
