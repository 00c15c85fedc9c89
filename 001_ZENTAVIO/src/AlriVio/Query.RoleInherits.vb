' Loads full pick-lists of other modules, suppliers, customers, products, categories and supplier
' types from the database, each returned as new unchecked rows. Every method follows the same
' steps: open a BisDataContext on _SQLCon and enter a TransactionScope using _ScopeOption and
' _OtherIsoLevel. It then turns off object tracking, attaches _Transac and _TimeOut, runs one
' name-ordered query and completes the scope. The methods share only those class fields, read none
' of each other's results and need no call order.
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Transactions

Namespace AlriVio
  Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "RoleInherits"
    ''' <summary>
    ''' Builds one list from two tables: rows from OtherModules get ReportType 1 and rows from
    ''' CustomOtherModules get ReportType 2, with IsChecked and IsAllowed both False.
    ''' </summary>
    Public Function CreateRoleOtherModule() As List(Of RoleOtherModuleInherit)
      Dim oRes As List(Of RoleOtherModuleInherit) = Nothing

      Using oContext As New BisDataContext(_SQLCon)
        Using oScope = New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
          ' Results are only read, so tracking is off; LINQ to SQL requires this to be set before
          ' the context runs its first query, which is why it comes before the queries.
          oContext.ObjectTrackingEnabled = False
          ' Enlists the context in the class's shared transaction and timeout, so these reads run
          ' in the same transaction as the rest of the class's work.
          oContext.Transaction = _Transac
          oContext.CommandTimeout = _TimeOut

          oRes = (From p In oContext.OtherModules
                  Order By p.OtherModuleName
                  Select New RoleOtherModuleInherit With {
                    .OtherModuleNo = p.OtherModuleNo,
                    .IsChecked = False,
                    .OtherModuleName = p.OtherModuleName,
                    .ReportType = 1,
                    .IsAllowed = False
                  }).ToList

          Dim om As List(Of RoleOtherModuleInherit) = (From p In oContext.CustomOtherModules
                                                       Order By p.OtherModuleName
                                                       Select New RoleOtherModuleInherit With {
                                                         .OtherModuleNo = p.OtherModuleNo,
                                                         .IsChecked = False,
                                                         .OtherModuleName = p.OtherModuleName,
                                                         .ReportType = 2,
                                                         .IsAllowed = False
                                                       }).ToList

          ' Union yields the standard modules first and the custom modules after them, so the
          ' result is not one alphabetical list. For example, standard "Zeta" comes before custom
          ' "Alpha". Duplicates are dropped only as far as RoleOtherModuleInherit's equality
          ' treats two rows as equal.
          oRes = oRes.Union(om).ToList

          ' Marks the scope as done; without it, disposing the scope would abort any ambient
          ' transaction these reads joined.
          oScope.Complete()
        End Using
        oContext.Dispose()
      End Using

      ' An exception in the query leaves the Using blocks and propagates, so a normal return
      ' always gives a list, which is empty when the tables have no rows.
      Return oRes
    End Function

    ''' <summary>
    ''' Returns every supplier, ordered by SupplierName, with both SupplierID and SupplierNo carried
    ''' so callers can match either key.
    ''' </summary>
    Public Function CreateRoleSupplier() As List(Of RoleSupplierInherit)
      Dim oRes As List(Of RoleSupplierInherit) = Nothing

      Using oContext As New BisDataContext(_SQLCon)
        Using oScope = New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
          oContext.ObjectTrackingEnabled = False
          oContext.Transaction = _Transac
          oContext.CommandTimeout = _TimeOut

          oRes = (From p In oContext.Suppliers
                  Order By p.SupplierName
                  Select New RoleSupplierInherit With {
                    .SupplierID = p.SupplierID,
                    .SupplierNo = p.SupplierNo,
                    .SupplierName = p.SupplierName,
                    .IsChecked = False
                  }).ToList

          oScope.Complete()
        End Using
        oContext.Dispose()
      End Using

      Return oRes
    End Function

    ''' <summary>
    ''' Returns every customer, ordered by CustomerName, carrying both CustomerID and CustomerNo.
    ''' </summary>
    Public Function CreateRoleCustomer() As List(Of RoleCustomerInherit)
      Dim oRes As List(Of RoleCustomerInherit) = Nothing

      Using oContext As New BisDataContext(_SQLCon)
        Using oScope = New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
          oContext.ObjectTrackingEnabled = False
          oContext.Transaction = _Transac
          oContext.CommandTimeout = _TimeOut

          oRes = (From p In oContext.Customers
                  Order By p.CustomerName
                  Select New RoleCustomerInherit With {
                    .CustomerID = p.CustomerID,
                    .CustomerNo = p.CustomerNo,
                    .CustomerName = p.CustomerName,
                    .IsChecked = False
                  }).ToList

          oScope.Complete()
        End Using
        oContext.Dispose()
      End Using

      Return oRes
    End Function

    Public Function CreateRoleProduct() As List(Of RoleProductInherit)
      Dim oRes As List(Of RoleProductInherit) = Nothing

      Using oContext As New BisDataContext(_SQLCon)
        Using oScope = New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
          oContext.ObjectTrackingEnabled = False
          oContext.Transaction = _Transac
          oContext.CommandTimeout = _TimeOut

          ' Keeps only products whose TotalChild is 0. A product with TotalChild 3 is left out of
          ' the list, while one with 0 is included.
          oRes = (From p In oContext.Products.Where(Function(a) a.TotalChild = 0)
                  Order By p.ProductName
                  Select New RoleProductInherit With {
                    .ProductNo = p.ProductNo,
                    .ProductID = p.ProductID,
                    .ProductName = p.ProductName,
                    .IsChecked = False
                  }).ToList

          oScope.Complete()
        End Using
        oContext.Dispose()
      End Using

      Return oRes
    End Function

    ''' <summary>
    ''' Returns every category by CategoryName. Unlike the supplier and product lists, only the
    ''' number is carried as a key, with no ID.
    ''' </summary>
    Public Function CreateRoleProductCategory() As List(Of RoleProductCategoryInherit)
      Dim oRes As List(Of RoleProductCategoryInherit) = Nothing

      Using oContext As New BisDataContext(_SQLCon)
        Using oScope = New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
          oContext.ObjectTrackingEnabled = False
          oContext.Transaction = _Transac
          oContext.CommandTimeout = _TimeOut

          oRes = (From p In oContext.Categories
                  Order By p.CategoryName
                  Select New RoleProductCategoryInherit With {
                    .CategoryNo = p.CategoryNo,
                    .CategoryName = p.CategoryName,
                    .IsChecked = False
                  }).ToList

          oScope.Complete()
        End Using
        oContext.Dispose()
      End Using

      Return oRes
    End Function

    ''' <summary>
    ''' Returns every supplier type ordered by SupplierTypeName, keyed by SupplierTypeNo only, with
    ''' IsChecked False.
    ''' </summary>
    Public Function CreateRoleSupplierType() As List(Of RoleSupplierTypeInherit)
      Dim oRes As List(Of RoleSupplierTypeInherit) = Nothing

      Using oContext As New BisDataContext(_SQLCon)
        Using oScope = New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
          oContext.ObjectTrackingEnabled = False
          oContext.Transaction = _Transac
          oContext.CommandTimeout = _TimeOut

          oRes = (From p In oContext.SupplierTypes
                  Order By p.SupplierTypeName
                  Select New RoleSupplierTypeInherit With {
                    .SupplierTypeNo = p.SupplierTypeNo,
                    .SupplierTypeName = p.SupplierTypeName,
                    .IsChecked = False
                  }).ToList

          oScope.Complete()
        End Using
        oContext.Dispose()
      End Using

      Return oRes
    End Function
#End Region
  End Class
End Namespace
