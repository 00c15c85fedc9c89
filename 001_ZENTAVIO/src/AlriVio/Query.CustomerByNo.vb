' Looks up one customer by its customer number and returns it with settings from its customer
' type. A single LINQ to SQL query joins the customers table to the customer types table and
' projects both rows into one CustomerInherit object. The connection, transaction, scope option,
' isolation level and timeout all come from fields held by the inherited class, so they must be
' set before this is called. The query runs inside a transaction scope that is completed once it
' finishes.
Imports System.Data.Linq
Imports System.Transactions
Imports System.Data.Linq.SqlClient
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Get Object"
    ''' <summary>
    ''' Returns Nothing when no customer matches. FirstOrDefault takes the first matching row, and
    ''' no ordering is applied.
    ''' </summary>
    Public Function GetCustomer(CustomerNo As String) As CustomerInherit
        Dim c As CustomerInherit = Nothing
        Using db As New BisDataContext(_SQLCon)
            ' Opens the scope with the scope option and isolation level held in the class fields,
            ' so the read follows whatever locking those fields request.
            Using ts As New System.Transactions.TransactionScope(_ScopeOption, New System.Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Turns off change tracking because the rows are only read and copied into new
                ' objects. The context therefore cannot submit changes.
                db.ObjectTrackingEnabled = False
                ' Attaches the class's current transaction, so the query can share work already
                ' open on that connection.
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut

                ' The Group Join followed by From a In grp1, with no DefaultIfEmpty, acts as an
                ' inner join. A customer whose CustomerTypeNo matches no customer type yields no
                ' row, so the method returns Nothing. The Member fields at the end of the
                ' projection come from the customer type.
                c = (From p In db.Customers
                     Group Join a In db.CustomerTypes On p.CustomerTypeNo Equals a.CustomerTypeNo Into grp1 = Group
                     From a In grp1
                     Where p.CustomerNo = CustomerNo
                     Select New CustomerInherit With {
                         .Address = p.Address,
                         .ARAccountNo = p.ARAccountNo,
                         .Balance = p.Balance,
                         .BirthDate = p.BirthDate,
                         .CompanyName = p.CompanyName,
                         .CreatedBy = p.CreatedBy,
                         .CreatedOn = p.CreatedOn,
                         .CurrencyNo = p.CurrencyNo,
                         .CustomerID = p.CustomerID,
                         .CustomerName = p.CustomerName,
                         .CustomerNo = p.CustomerNo,
                         .CustomerTypeNo = p.CustomerTypeNo,
                         .DefaultDiscount = p.DefaultDiscount,
                         .Description = p.Description,
                         .DiscountFormula = p.DiscountFormula,
                         .DP = p.DP,
                         .DPAccountNo = p.DPAccountNo,
                         .Email = p.Email,
                         .Fax = p.Fax,
                         .FileName = p.FileName,
                         .FineAccountNo = p.FineAccountNo,
                         .FineDiscountAccountNo = p.FineDiscountAccountNo,
                         .ForeignExchangeAccountNo = p.ForeignExchangeAccountNo,
                         .HP = p.HP,
                         .HP2 = p.HP2,
                         .HP3 = p.HP3,
                         .IsSuspended = p.IsSuspended,
                         .LevelNo = p.LevelNo,
                         .LimitBalance = p.LimitBalance,
                         .MemberNo = p.MemberNo,
                         .NPPKP = p.NPPKP,
                         .NPWP = p.NPWP,
                         .OpeningBalance = p.OpeningBalance,
                         .OpeningDate = p.OpeningDate,
                         .OverdueDays = p.OverdueDays,
                         .ParentCustomerNo = p.ParentCustomerNo,
                         .PaymentDiscountAccountNo = p.PaymentDiscountAccountNo,
                         .Phone = p.Phone,
                         .PlacementCustomerNo = p.PlacementCustomerNo,
                         .PlacementNo = p.PlacementNo,
                         .ProspectiveCustomerNo = p.ProspectiveCustomerNo,
                         .RegionNo = p.RegionNo,
                         .SalesDiscountAccountNo = p.SalesDiscountAccountNo,
                         .SalesmanNo = p.SalesmanNo,
                         .SalesReturnAccountNo = p.SalesReturnAccountNo,
                         .State = p.State,
                         .TermNo = p.TermNo,
                         .UpdateBy = p.UpdateBy,
                         .UpdateOn = p.UpdateOn,
                         .UseFormula = p.UseFormula,
                         .TaxCalcTypeNo = p.TaxCalcTypeNo,
                         .TaxNo = p.TaxNo,
                         .SalesPriceLevel = p.SalesPriceLevel,
                         .TotalPoint = p.TotalPoint,
                         .MemberDiscount = a.DefaultSalesDiscount,
                         .MemberTaxNo = a.TaxNo,
                         .MemberServiceTaxNo = a.ServiceTaxNo,
                         .MemberTaxCalcType = a.TaxCalcTypeNo
                     }).FirstOrDefault

                ' Marks the scope complete so it commits when it is disposed. Without this call,
                ' disposing the scope rolls the transaction back.
                ts.Complete()
            End Using
            db.Dispose()
        End Using

        ' Holds either the projected customer or Nothing.
        Return c
    End Function
#End Region

End Class
End Namespace
