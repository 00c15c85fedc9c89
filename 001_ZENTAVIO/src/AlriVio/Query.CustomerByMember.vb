' Looks up one customer by member number through a LINQ to SQL data context and returns it as a
' CustomerInherit that also carries discount and tax settings from its customer type. The
' connection, scope option, isolation level, transaction and timeout all come from fields on this
' object (_SQLCon, _ScopeOption, _OtherIsoLevel, _Transac, _TimeOut), so they must be set before
' the call. The query runs inside a TransactionScope that is completed before it is disposed.
Imports System.Data.SqlClient
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports System.Web.Script.Serialization
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Returns Nothing when no customer with a matching customer type has this member number; the
    ''' match on MemberNo is an exact string equality in SQL.
    ''' </summary>
    Public Function GetCustomerByMemberNo(MemberNo As String) As CustomerInherit
        Dim ret As CustomerInherit = Nothing
        ' The context is bound to the shared connection in _SQLCon rather than opening its own, so
        ' it works against the same database session as other queries on this object.
        Using dbx As New BisDataContext(Me._SQLCon)
            ' The scope's option and isolation level come from fields, so whether this read joins
            ' an ambient transaction or starts a new one is decided by the caller's settings.
            Using scope As New TransactionScope(Me._ScopeOption, New TransactionOptions With {.IsolationLevel = Me._OtherIsoLevel})
                With dbx
                    ' Tracking is off because the rows are only projected into new CustomerInherit
                    ' objects, never updated through this context.
                    .ObjectTrackingEnabled = False
                    ' Attaches the object's existing ADO.NET transaction so the read sees that
                    ' transaction's uncommitted work.
                    .Transaction = Me._Transac
                    .CommandTimeout = Me._TimeOut
                    .ObjectTrackingEnabled = False
                End With

                With dbx
                    ' Group Join followed by From grp1 In p keeps only customers that have a
                    ' CustomerTypes row. For example, a customer whose CustomerTypeNo has no match
                    ' yields no row, so the method returns Nothing. There is no Order By, so if
                    ' several customers share a member number, which one FirstOrDefault picks is
                    ' up to the database.
                    ret = (From a In .Customers
                           Group Join b In .CustomerTypes On a.CustomerTypeNo Equals b.CustomerTypeNo Into p = Group
                           From grp1 In p
                           Where a.MemberNo = MemberNo
                           Select New CustomerInherit With {.Address = a.Address,
                                    .ARAccountNo = a.ARAccountNo,
                                        .Balance = a.Balance,
                                        .BirthDate = a.BirthDate,
                                        .CompanyName = a.CompanyName,
                                        .CreatedBy = a.CreatedBy,
                                        .CreatedOn = a.CreatedOn,
                                        .CurrencyNo = a.CurrencyNo,
                                        .CustomerID = a.CustomerID,
                                        .CustomerName = a.CustomerName,
                                        .CustomerNo = a.CustomerNo,
                                        .CustomerTypeNo = a.CustomerTypeNo,
                                        .DefaultDiscount = a.DefaultDiscount,
                                        .Description = a.Description,
                                        .DiscountFormula = a.DiscountFormula,
                                        .DP = a.DP,
                                        .DPAccountNo = a.DPAccountNo,
                                        .Email = a.Email,
                                        .Fax = a.Fax,
                                        .FileName = a.FileName,
                                        .FineAccountNo = a.FineAccountNo,
                                        .FineDiscountAccountNo = a.FineDiscountAccountNo,
                                        .ForeignExchangeAccountNo = a.ForeignExchangeAccountNo,
                                        .HP = a.HP,
                                        .HP2 = a.HP2,
                                        .HP3 = a.HP3,
                                        .IsSuspended = a.IsSuspended,
                                        .LevelNo = a.LevelNo,
                                        .LimitBalance = a.LimitBalance,
                                        .MemberNo = a.MemberNo,
                                        .NPPKP = a.NPPKP,
                                        .NPWP = a.NPWP,
                                        .OpeningBalance = a.OpeningBalance,
                                        .OpeningDate = a.OpeningDate,
                                        .OverdueDays = a.OverdueDays,
                                        .ParentCustomerNo = a.ParentCustomerNo,
                                        .PaymentDiscountAccountNo = a.PaymentDiscountAccountNo,
                                        .Phone = a.Phone,
                                        .PlacementCustomerNo = a.PlacementCustomerNo,
                                        .PlacementNo = a.PlacementNo,
                                        .ProspectiveCustomerNo = a.ProspectiveCustomerNo,
                                        .RegionNo = a.RegionNo,
                                        .SalesDiscountAccountNo = a.SalesDiscountAccountNo,
                                        .SalesmanNo = a.SalesmanNo,
                                        .SalesReturnAccountNo = a.SalesReturnAccountNo,
                                        .State = a.State,
                                        .TermNo = a.TermNo,
                                        .UpdateBy = a.UpdateBy,
                                        .UpdateOn = a.UpdateOn,
                                        .UseFormula = a.UseFormula,
                                        .TaxCalcTypeNo = a.TaxCalcTypeNo,
                                        .TaxNo = a.TaxNo,
                                        .SalesPriceLevel = a.SalesPriceLevel,
                                        .TotalPoint = a.TotalPoint,
                                        .MemberDiscount = grp1.DefaultSalesDiscount,
                                        .MemberTaxNo = grp1.TaxNo,
                                        .MemberServiceTaxNo = grp1.ServiceTaxNo,
                                        .MemberTaxCalcType = grp1.TaxCalcTypeNo
                                   }).FirstOrDefault

                End With
                ' Completing the scope is required. If it is left out and the scope joined an
                ' ambient transaction, disposing it would abort that outer transaction.
                scope.Complete()
            End Using
            dbx.Dispose()
        End Using
        ' The result is a detached object filled from the query, so it stays usable after the
        ' context is disposed.
        Return ret

    End Function

End Class
End Namespace
