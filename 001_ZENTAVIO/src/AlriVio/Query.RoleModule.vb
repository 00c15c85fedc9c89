' Builds the selection lists used when assigning rights to a role: users, customer types, modules,
' categories, customers and suppliers, each row starting with IsChecked set to False. Every method
' repeats one pattern: it opens a BisDataContext on _SQLCon, wraps the read in a TransactionScope
' built from _ScopeOption and _OtherIsoLevel, applies the class-level _Transac and _TimeOut, and
' runs its projection with ToList before calling Complete. The methods share only these
' class-level settings, so they can be called in any order.
Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    Public Function CreateRoleChat() As List(Of RoleChatInherit)
        Dim ListRoleChat As List(Of RoleChatInherit) = Nothing
        Using Entity As New BisDataContext(_SQLCon)
            ' The scope option and isolation level come from class-level settings, so every list
            ' here is read under the same transaction rules.
            Using Scope As New Transactions.TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' LINQ to SQL only accepts this setting before any query runs on the context, so
                ' it must stay ahead of the query; the rows are read-only projections and need no
                ' change tracking.
                Entity.ObjectTrackingEnabled = False
                Entity.Transaction = _Transac
                Entity.CommandTimeout = _TimeOut

                ' ToList runs the query at once, while the context and scope are still open; a
                ' deferred query would run after both are disposed and fail. An empty Users table
                ' gives an empty list, not Nothing.
                ListRoleChat = CType((From Entry In Entity.Users
                                      Order By Entry.UserName
                                      Select New RoleChatInherit With {.UserName = Entry.UserName, .IsChecked = False}), System.Linq.IQueryable(Of RoleChatInherit)).ToList
                ' Without Complete the scope is treated as aborted when it is disposed, and an
                ' enclosing ambient transaction would be doomed.
                Scope.Complete()
            End Using
            Entity.Dispose()
        End Using
        ' The list is in UserName order, with every entry unchecked so the caller can mark the
        ' selections.
        Return ListRoleChat
    End Function

    Public Function CreateRoleCustomerType() As List(Of RoleCustomerTypeInherit)
        Dim ListType As List(Of RoleCustomerTypeInherit) = Nothing
        Using Entity As New BisDataContext(_SQLCon)
            Using Scope As New Transactions.TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                Entity.ObjectTrackingEnabled = False
                Entity.Transaction = _Transac
                Entity.CommandTimeout = _TimeOut

                ' Only CustomerTypeNo and CustomerTypeName are copied, sorted by name.
                ListType = CType((From Entry In Entity.CustomerTypes
                                  Order By Entry.CustomerTypeName
                                  Select New RoleCustomerTypeInherit With {.CustomerTypeNo = Entry.CustomerTypeNo, .CustomerTypeName = Entry.CustomerTypeName, .IsChecked = False}), System.Linq.IQueryable(Of RoleCustomerTypeInherit)).ToList
                Scope.Complete()
            End Using
            Entity.Dispose()
        End Using
        Return ListType
    End Function

    ''' <summary>
    ''' Merges the built-in Modules table with the CustomModules table into one list. ReportType
    ''' records the source: 1 for Modules, 2 for CustomModules.
    ''' </summary>
    Public Function CreateRoleModule() As List(Of RoleModuleInherit)
        Dim ListModule As List(Of RoleModuleInherit) = Nothing
        Using Entity As New BisDataContext(_SQLCon)
            Using Scope As New Transactions.TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                Entity.ObjectTrackingEnabled = False
                Entity.Transaction = _Transac
                Entity.CommandTimeout = _TimeOut

                '//Bis Module
                ListModule = CType((From Entry In Entity.Modules
                                    Order By Entry.ModuleName
                                    Select New RoleModuleInherit With {.ModuleNo = Entry.ModuleNo,
                                                             .ModuleName = Entry.ModuleName,
                                                             .IsChecked = False,
                                                             .ReportType = 1}), System.Linq.IQueryable(Of RoleModuleInherit)).ToList

                '//Custom Module
                Dim ListCustomModule = CType((From Entry In Entity.CustomModules
                                    Order By Entry.ModuleName
                                    Select New RoleModuleInherit With {.ModuleNo = Entry.ModuleNo,
                                                             .ModuleName = Entry.ModuleName,
                                                             .ReportType = 2,
                                                             .IsChecked = False}), System.Linq.IQueryable(Of RoleModuleInherit)).ToList
                ' Union yields the sorted Modules rows first and then the sorted CustomModules
                ' rows, so the result is not sorted by name as a whole. For example, built-in
                ' "Sales" comes before custom "Audit". Union also drops entries that
                ' RoleModuleInherit treats as equal, so how many rows survive depends on that
                ' type's equality.
                ListModule = ListModule.Union(ListCustomModule).ToList
                Scope.Complete()
            End Using
            Entity.Dispose()
        End Using
        Return ListModule
    End Function

    ''' <summary>
    ''' Reads the Categories table, not payment methods, despite the method's name.
    ''' </summary>
    Public Function CreatePaymentMethodDiscountCatgeory() As List(Of PaymentMethodDiscountCategoryInherit)
        Dim ListPayment As List(Of PaymentMethodDiscountCategoryInherit) = Nothing
        Using Entity As New BisDataContext(_SQLCon)
            Using Scope As New Transactions.TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                Entity.ObjectTrackingEnabled = False
                Entity.Transaction = _Transac
                Entity.CommandTimeout = _TimeOut

                ' Rows are sorted by CategoryName, and only the number and name are kept.
                ListPayment = CType((From Entry In Entity.Categories
                                     Order By Entry.CategoryName
                                     Select New PaymentMethodDiscountCategoryInherit With {.CategoryNo = Entry.CategoryNo, .CategoryName = Entry.CategoryName, .IsChecked = False}), System.Linq.IQueryable(Of PaymentMethodDiscountCategoryInherit)).ToList
                Scope.Complete()
            End Using
            Entity.Dispose()
        End Using
        Return ListPayment
    End Function

    Public Function SelectCustomerChecked() As List(Of CustomerChecked)
        Dim ListCus As List(Of CustomerChecked) = Nothing
        Using Entity As New BisDataContext(_SQLCon)
            Using Scope As New Transactions.TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                Entity.ObjectTrackingEnabled = False
                Entity.Transaction = _Transac
                Entity.CommandTimeout = _TimeOut

                ' This query has no Order By, so rows come back in whatever order the database
                ' returns them. CustomerTypeNo is kept so each customer can be matched to the type
                ' rows from CreateRoleCustomerType.
                ListCus = CType((From Entry In Entity.Customers
                                 Select New CustomerChecked With {.CustomerNo = Entry.CustomerNo,
                                                          .CustomerID = Entry.CustomerID,
                                                          .CustomerName = Entry.CustomerName,
                                                          .CustomerTypeNo = Entry.CustomerTypeNo,
                                                          .IsChecked = False}), System.Linq.IQueryable(Of CustomerChecked)).ToList
                Scope.Complete()
            End Using
            Entity.Dispose()
        End Using
        Return ListCus
    End Function

    Public Function CreateTypeSupplier() As List(Of SupplierChecked)
        Dim ListCus As List(Of SupplierChecked) = Nothing
        Using Entity As New BisDataContext(_SQLCon)
            Using Scope As New Transactions.TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                Entity.ObjectTrackingEnabled = False
                Entity.Transaction = _Transac
                Entity.CommandTimeout = _TimeOut

                ' Like the customer list, this one is unsorted. SupplierTypeNo is kept so callers
                ' can group or filter the suppliers by type.
                ListCus = CType((From Entry In Entity.Suppliers
                                 Select New SupplierChecked With {.SupplierNo = Entry.SupplierNo,
                                                          .SupplierID = Entry.SupplierID,
                                                          .SupplierName = Entry.SupplierName,
                                                          .SupplierTypeNo = Entry.SupplierTypeNo,
                                                          .IsChecked = False}), System.Linq.IQueryable(Of SupplierChecked)).ToList
                Scope.Complete()
            End Using
            Entity.Dispose()
        End Using
        Return ListCus
    End Function
End Class
End Namespace
