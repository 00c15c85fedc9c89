' Builds the checklists for a role screen: each function left-outer-joins a full master list
' (reports, categories, suppliers, customers, products, reminder types) with the matching role
' rows returned by its overload called with False. Each result has one entry per master item plus
' match, with IsChecked set to 1 when a role row matched and 0 otherwise. The functions share no
' state and can be called in any order; they depend only on the List… methods they call.
Imports System.Data.SqlClient
Imports CalcEngine
Imports IxroRel.AdoNetOOP
Imports BIS.SYSObjects
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Each custom report becomes a row of type CustomReport, with its category name filled in when
    ''' found.
    ''' </summary>
    Public Function ListRoleCustomReports() As List(Of RoleReportInherit)
        ' Two chained left joins: a report with no matching category gets a Nothing category name
        ' rather than being dropped, and a report with no role row stays with IsChecked 0. A
        ' report that matches two role rows, or two categories with its number, appears once per
        ' pair.
        Return (From p In ListCustomReports() Group Join q In ListRoleCustomReports(False) On p.ReportNo Equals q.ReportNo Into a = Group
                From q In a.DefaultIfEmpty
                Group Join rc In ListReportCategories On p.ReportCategoryNo Equals rc.ReportCategoryNo Into b = Group
                From rc In b.DefaultIfEmpty
                Order By p.ReportName
                Select New RoleReportInherit With {.ReportNo = p.ReportNo, _
                                                  .ReportName = p.ReportName, _
                                                  .ReportCategoryName = If(rc Is Nothing, Nothing, rc.ReportCategoryName), _
                                                  .ReportType = ReportType.CustomReport, _
                                                  .IsChecked = If(q Is Nothing, 0, 1)}).ToList
    End Function

    ''' <summary>
    ''' Like the other lists, every report category is listed, checked when the role has a row for
    ''' it; a role row whose category no longer exists is not listed.
    ''' </summary>
    Public Function ListRoleReportCategory() As List(Of RoleReportCategoryInherit)
        ' Unlike the other lists, this one also carries RoleNo from the matched row, and RoleNo is
        ' Nothing when the category is unchecked.
        Return (From rc In ListReportCategories Group Join roc In ListRoleReportCategory(False) On rc.ReportCategoryNo Equals _
                    roc.ReportCategoryNo Into roca = Group From roc In roca.DefaultIfEmpty
                    Order By rc.ReportCategoryName
                    Select New RoleReportCategoryInherit With {.ReportCategoryNo = rc.ReportCategoryNo, _
                    .ReportCategoryName = rc.ReportCategoryName, .RoleNo = If(roc Is Nothing, Nothing, roc.RoleNo), _
                    .IsChecked = If(roc Is Nothing, 0, 1)}).ToList()
    End Function

    ''' <summary>
    ''' Suppliers are matched by SupplierNo, while SupplierID is only copied through to the result.
    ''' </summary>
    Public Function ListRoleSupplier() As List(Of RoleSupplierInherit)
        ' Example: suppliers 1, 2 and 3 with role rows for 2 and 7 give three rows, only supplier
        ' 2 with IsChecked 1; the row for 7 has no supplier and is not listed.
        Return (From s In ListSuppliers Group Join rs In ListRoleSuppliers(False) On s.SupplierNo Equals _
                    rs.SupplierNo Into sa = Group From rs In sa.DefaultIfEmpty
                    Order By s.SupplierName
                    Select New RoleSupplierInherit With {.SupplierID = s.SupplierID, .SupplierNo = s.SupplierNo, _
                    .SupplierName = s.SupplierName, .IsChecked = If(rs Is Nothing, 0, 1)}).ToList()
    End Function

    ''' <summary>
    ''' Same checklist pattern for supplier types, keyed on SupplierTypeNo and sorted by type name.
    ''' </summary>
    Public Function ListRoleSupplierType() As List(Of RoleSupplierTypeInherit)
        Return (From st In ListSupplierTypes Group Join rst In ListRoleSupplierTypes(False) On st.SupplierTypeNo Equals _
                    rst.SupplierTypeNo Into sa = Group From rst In sa.DefaultIfEmpty
                    Order By st.SupplierTypeName
                    Select New RoleSupplierTypeInherit With {.SupplierTypeNo = st.SupplierTypeNo, .SupplierTypeName = st.SupplierTypeName, _
                    .IsChecked = If(rst Is Nothing, 0, 1)}).ToList()
    End Function

    ''' <summary>
    ''' Customers are joined on CustomerNo, while CustomerID is passed through unchanged.
    ''' </summary>
    Public Function ListRoleCustomerInherit() As List(Of RoleCustomerInherit)
        Return (From c In ListCustomers Group Join rc In ListRoleCustomers(False) On c.CustomerNo Equals rc.CustomerNo _
                Into rca = Group From rc In rca.DefaultIfEmpty
                Order By c.CustomerName
                Select New RoleCustomerInherit With {.CustomerID = c.CustomerID, .CustomerNo = c.CustomerNo, .CustomerName = c.CustomerName, _
                .IsChecked = If(rc Is Nothing, 0, 1)}).ToList()
    End Function

    ''' <summary>
    ''' Customer types are joined on CustomerTypeNo and sorted by type name.
    ''' </summary>
    Public Function ListRoleCustomerTypeInherit() As List(Of RoleCustomerTypeInherit)
        Return (From ct In ListCustomerTypes Group Join rct In ListRoleCustomerTypes(False) On ct.CustomerTypeNo Equals _
                    rct.CustomerTypeNo Into rca = Group From rct In rca.DefaultIfEmpty
                    Order By ct.CustomerTypeName
                    Select New RoleCustomerTypeInherit With {.CustomerTypeNo = ct.CustomerTypeNo, .CustomerTypeName = ct.CustomerTypeName, _
                                                             .IsChecked = If(rct Is Nothing, 0, 1)}).ToList()
    End Function

    ''' <summary>
    ''' Products are joined on ProductNo and sorted by ProductName.
    ''' </summary>
    Public Function ListRoleProduct() As List(Of RoleProductInherit)

        Return (From p In ListProducts
                Group Join rp In ListRoleProducts(False) On p.ProductNo Equals rp.ProductNo Into a = Group
                From rp In a.DefaultIfEmpty
                Order By p.ProductName
                Select New RoleProductInherit With {
                                            .ProductID = p.ProductID,
                                            .ProductNo = p.ProductNo,
                                            .ProductName = p.ProductName,
                                            .IsChecked = If(rp Is Nothing, 0, 1)}).ToList()
    End Function

    ''' <summary>
    ''' Product categories and kitchen categories both list every category from ListCategorys. Only
    ''' the role list they are checked against differs.
    ''' </summary>
    Public Function ListRoleProductCategory() As List(Of RoleProductCategoryInherit)
        ' Both sources are read into locals before the query runs; each is then enumerated by the
        ' join.
        Dim Categorys = ListCategorys()
        Dim RoleCategorys = ListRoleCategorys(False)
        Return (From p In Categorys Group Join rc In RoleCategorys On p.CategoryNo Equals rc.CategoryNo Into a = Group From rc In a.DefaultIfEmpty
                Order By p.CategoryName
                Select New RoleProductCategoryInherit With {
                                            .CategoryNo = p.CategoryNo,
                                            .CategoryName = p.CategoryName,
                                            .IsChecked = If(rc Is Nothing, 0, 1)
                                           }).ToList()
    End Function

    ''' <summary>
    ''' Uses the same categories as ListRoleProductCategory but marks them from the kitchen category
    ''' role rows, so a category can be checked in one list and not the other.
    ''' </summary>
    Public Function ListRoleKitchenCategory() As List(Of RoleKitchenCategoryinherit)
        Return (From p In ListCategorys Group Join rc In ListRoleKitchenCategory(False) On p.CategoryNo Equals rc.CategoryNo Into a = Group From rc In a.DefaultIfEmpty
                Order By p.CategoryName
                Select New RoleKitchenCategoryinherit With {
                                            .CategoryNo = p.CategoryNo,
                                            .CategoryName = p.CategoryName,
                                            .IsChecked = If(rc Is Nothing, 0, 1)
                                           }).ToList
    End Function

    ''' <summary>
    ''' There is no Order By here, so rows keep the order of ListReminderTypes, because a group join
    ''' preserves the outer sequence's order.
    ''' </summary>
    Public Function ListRoleReminderType() As List(Of RoleReminderTypeInherit)
        ' The result's ReminderNo field receives the ReminderTypeNo key, so callers matching rows
        ' back should compare it against reminder type numbers.
        Return (From p In ListReminderTypes Group Join rc In ListRoleReminderType(False) On p.ReminderTypeNo Equals rc.ReminderTypeNo _
                Into a = Group From rc In a.DefaultIfEmpty
                Select New RoleReminderTypeInherit With {.ReminderNo = p.ReminderTypeNo, _
                                                         .ReminderName = p.ReminderName, _
                                                         .IsChecked = If(rc Is Nothing, 0, 1)}).ToList()
    End Function
End Class
End Namespace
