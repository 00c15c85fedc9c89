' Loads every line item of one sale, joined to its product record, and returns them as a list of
' POSSalesDetailInherit objects. The method opens its own data context on the class's shared
' connection, transaction and timeout fields, and reads without change tracking. Most values come
' from the sale detail row, while ProductID, Duration and CategoryNo come from the joined product.
#Region "Imports"

Imports System.Transactions
Imports System.Data.SqlClient
Imports System.Linq.Dynamic
Imports Newtonsoft.Json
Imports System.Data.Linq.SqlClient
#End Region

Namespace POSFramework
Partial Public Class POSQuery
    Inherits BISFramework.Query

#Region "Misc Operation"

    ''' <summary>
    ''' Gets the detail rows whose SalesNo matches the argument; if no rows match, the result is an
    ''' empty list rather than Nothing.
    ''' </summary>
    Public Function SelectAllPOSSalesDetailInherit(SalesNo As Long) As List(Of BISFramework.POSSalesDetailInherit)
        Dim SalesDetails As List(Of BISFramework.POSSalesDetailInherit) = Nothing
        Using Db = New BisDataContext(_SQLCon)
            ' Turning tracking off makes the context read-only, so the returned entities cannot be
            ' submitted back through it.
            Db.ObjectTrackingEnabled = False
            ' Assigning the caller's transaction makes the query run inside it, so it can see rows
            ' written earlier in that transaction.
            Db.Transaction = _Transac
            Db.CommandTimeout = _TimeOut
            ' The Group Join followed by From a In grp acts as an inner join, so a detail row with
            ' no matching product is dropped: three detail rows, one with an unknown ProductNo,
            ' yield two items. A null product CategoryNo becomes 0.
            SalesDetails = (From p In Db.POSSalesDetails
                                              Group Join q In Db.Products On p.ProductNo Equals q.ProductNo
                                          Into grp = Group From a In grp
                                              Where p.SalesNo = SalesNo
                                              Select New BISFramework.POSSalesDetailInherit With _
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
                                            .Duration = a.Duration,
                                            .CategoryNo = If(a.CategoryNo.HasValue, a.CategoryNo, 0)
                                              }).ToList

            Db.Dispose()
        End Using
        ' ToList ran the query before the context closed, so the list can still be read after the
        ' Using block ends.
        Return SalesDetails
    End Function

#End Region

End Class
End Namespace
